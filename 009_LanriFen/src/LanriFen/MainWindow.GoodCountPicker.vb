' Handles two ways of choosing an order quantity on the goods screen. A tap on one of two image
' columns is mapped by its height to a quantity from 1 to 9. That value is stored in
' DataOrder.Quantity, and ImgChoosScrollSelect is animated to the chosen slot. A keypad of tagged
' rectangles builds a digit string in StoreResearch and shows it zero-padded in TexBox_StoreId. On
' confirm, it stores that number as the quantity and calls GoToDuringPurchaseFunc.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Shapes
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Digits typed on the keypad so far, without padding; it persists between clicks and every
    ''' keypad branch reads or extends it.
    ''' </summary>
    Private StoreResearch As String
    ''' <summary>
    ''' Set True only when the padded text holds no '0', meaning the entry fills MaxLength with
    ''' non-zero digits.
    ''' </summary>
    Private KeabordIsActive As Boolean

    Private Sub GoodSelecteNumber_Down(sender As Image, e As EventArgs)
        Try
            Dim clickpoint As Double = Mouse.GetPosition(Canvas_ChoosGood).Y
            Dim Distance As Integer = (120 * ScreenScale.HeightRatio)
            Dim scrolltopitem As Integer = 0
            Dim Scrolltotop As Integer = 0
            Dim MoveDistance As Integer = 0
            ' The first column gives quantities 1 to 4; a tap below its fourth band picks nothing.
            If sender.Name = "ImgChoosScroll" Then
                scrolltopitem = (174 * ScreenScale.WidthRatio)
                ' Each threshold is a scaled design value shifted down by Distance. Example with
                ' HeightRatio 1: a Y of 200 is not under 195 but is under 275, so the quantity is
                ' 2 and MoveDistance is 187.
                If clickpoint < (75 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 1
                    MoveDistance = (108 * ScreenScale.HeightRatio)

                ElseIf clickpoint < (155 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 2
                    MoveDistance = (187 * ScreenScale.HeightRatio)

                ElseIf clickpoint < (235 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 3
                    MoveDistance = (266 * ScreenScale.HeightRatio)

                ElseIf clickpoint < (310 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 4
                    MoveDistance = (345 * ScreenScale.HeightRatio)
                Else
                    ' Below the fourth band, the only possible effect is revealing and sliding
                    ' both columns; Exit Sub leaves the quantity and the marker unchanged.
                    If ImgChoosScroll.Visibility = Windows.Visibility.Hidden Then
                        ImgChoosScroll.Visibility = Windows.Visibility.Visible
                        CustomAnimation(ImgChoosScroll, ImgChoosScroll.Margin.Left, ImgChoosScroll.Margin.Top, 1, (70 * ScreenScale.WidthRatio), 0, 0.2,
                                        Canvas.LeftProperty, False)
                        CustomAnimation(ImgChoosScrollBar, ImgChoosScrollBar.Margin.Left, ImgChoosScrollBar.Margin.Top, 1, (70 * ScreenScale.WidthRatio), 0, 0.2,
                                        Canvas.LeftProperty, False)
                    End If
                    Exit Sub
                End If
            ElseIf sender.Name = "ImgChoosScrollBar" Then

                ' The second column gives 5 to 9, and any tap below its fourth band falls through
                ' to 9.
                scrolltopitem = (47 * ScreenScale.WidthRatio)
                If clickpoint < (75 * ScreenScale.WidthRatio) + Distance Then
                    Scrolltotop = 5
                    MoveDistance = (108 * ScreenScale.HeightRatio)
                ElseIf clickpoint < (155 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 6
                    MoveDistance = (187 * ScreenScale.HeightRatio)
                ElseIf clickpoint < (235 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 7
                    MoveDistance = (266 * ScreenScale.HeightRatio)
                ElseIf clickpoint < (310 * ScreenScale.HeightRatio) + Distance Then
                    Scrolltotop = 8
                    MoveDistance = (345 * ScreenScale.HeightRatio)
                Else
                    Scrolltotop = 9
                    MoveDistance = (424 * ScreenScale.HeightRatio)
                End If

            End If
            ' A sender with any other name reaches this point with quantity 0 and no vertical
            ' move.
            ImgChoosScrollSelect.Name = "moved"
            DataOrder.Quantity = New Decimal(Scrolltotop)

            CustomAnimation(ImgChoosScrollSelect, scrolltopitem, MoveDistance, 1, -MoveDistance + ImgChoosScrollSelect.Margin.Top, 0, 0.5, Canvas.TopProperty, False)
        Catch ex As Exception
            ' Errors are tagged and logged rather than rethrown, so the click handler always
            ' returns normally.
            ex.Source = "LanriFen."
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    Private Sub GoodSelecteNumberGreat_Down(sender As Rectangle, e As EventArgs)
        Try
            MyDispatcher.invoke(DispatcherPriority.Background, Sub()
                                                               End Sub)
            ' 'Enter' removes the last typed digit and rebuilds the display with leading zeros up
            ' to MaxLength. The shortened entry then gets at least one padding zero, so
            ' KeabordIsActive becomes False.
            If sender.Tag = "Enter" Then
                If StoreResearch.Length > 0 Then

                    StoreResearch = StoreResearch.Substring(0, StoreResearch.Length - 1)
                End If
                TexBox_StoreId.Text = StoreResearch
                For X As Integer = TexBox_StoreId.Text.Length To TexBox_StoreId.MaxLength - 1
                    TexBox_StoreId.Text = "0" & TexBox_StoreId.Text
                Next


                If TexBox_StoreId.Text.Contains("0") Then
                    KeabordIsActive = False
                End If

            ElseIf sender.Tag = "EnterF" Then
                ' 'EnterF' confirms the entry: every '0' is stripped from the display to recover
                ' the digits. Example with MaxLength 3: '007' becomes '7', so the quantity is 7
                ' and the purchase step starts.
                StoreResearch = TexBox_StoreId.Text.Replace("0", "")
                ' If nothing is left once '_' characters are also ignored, the quantity stays
                ' unchanged and no purchase step runs.
                If StoreResearch.Replace("_", "") = "" Then

                    MyDispatcher.invoke(DispatcherPriority.Background, Sub()
                                                                       End Sub)
                Else
                    MyDispatcher.invoke(DispatcherPriority.Background, Sub()
                                                                       End Sub)
                    DataOrder.Quantity = CDec(StoreResearch)
                    GoToDuringPurchaseFunc()
                End If
            Else
                ' Any other tag carries a digit after 'Num', so 'Num4' appends '4'; presses beyond
                ' MaxLength are ignored.
                If StoreResearch.Length < TexBox_StoreId.MaxLength Then
                    StoreResearch = StoreResearch & (sender.Tag.ToString.Replace("Num", ""))

                    TexBox_StoreId.Text = StoreResearch
                    For X As Integer = TexBox_StoreId.Text.Length To TexBox_StoreId.MaxLength - 1
                        TexBox_StoreId.Text = "0" & TexBox_StoreId.Text
                    Next
                End If


                If TexBox_StoreId.Text.Contains("0") = False Then
                    MyDispatcher.invoke(DispatcherPriority.Background, Sub()
                                                                       End Sub)
                    KeabordIsActive = True
                Else
                    KeabordIsActive = False
                End If
            End If

        Catch ex As Exception
            ex.Source = "LanriFen."
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
