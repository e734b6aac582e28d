' Implements the keyboard shortcuts and numeric keypad entry of the TouchView form, and builds one
' button per active hall. KeyDown maps function and keypad keys to the form's print, pay, add and
' reset handlers. KeyPress collects digits into PressedInputBuffer, and ShowPressedInput echoes
' that buffer in OrderNumberTxt according to PressedStat. On Enter, ConfirmInput is called and the
' buffer is cleared. UpdateSaloons fills PublicVars.SaloonButtons, whose Tag values are later
' passed to UpdateTables by SaloonButton_MouseDown.
Imports System.ServiceModel
Imports System.Net.Mail
Imports System.Web
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks


Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Price1 may be Nothing, so each focus test on it checks for Nothing first.
    ''' </summary>
    Private WithEvents Price1 As System.Windows.Forms.TextBox
    Private WithEvents Price2 As System.Windows.Forms.TextBox

    Private Sub TouchView_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub TouchView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Try

            ' F7 pays the bill in restaurant mode, and otherwise prints in GoodID mode. Each
            ' branch returns at once, so the later key tests are skipped.
            If e.KeyCode = Keys.F7 Then

                If Publics.Setting.IsRestaurant Then

                    PayBillButt_Click(PayBillButt, Nothing)
                    Exit Sub


                End If
                PressedStat = PressStatuse.GoodID
                PrintButt_Click(PrintButt, Nothing)
                Exit Sub


            ElseIf e.KeyCode = Keys.F12 Then
                ' F12 and F11 call the same pay handler with a newly built button as sender. The
                ' only thing that differs is its Name, so any difference in behaviour depends on
                ' how the handler reads the sender.
                Dim btn As New Button
                btn.Name = "540234"

                PayBillButt_Click(btn, Nothing)
                Exit Sub

            ElseIf e.KeyCode = Keys.F11 Then
                Dim btn As New Button
                btn.Name = "879777"

                PayBillButt_Click(btn, Nothing)
                Exit Sub

            End If


            If e.KeyCode = Keys.F10 Then

                ' The default customer is set before printing, so F10 prints for that customer
                ' whatever customer was chosen before.
                SetCustomer(CInt(PublicVars.DefaultCustomer.TypeID), PublicVars.DefaultCustomer.ID)

                PrintButt_Click(PrintButt, Nothing)

                Exit Sub
            End If


            ' F6 returns without doing anything.
            If e.KeyCode = Keys.F6 Then
                Exit Sub


            ElseIf e.KeyCode = Keys.F8 Then


                If Publics.Setting.IsRestaurant Then

                    PressedStat = PressStatuse.GoodID
                    PrintButt_Click(PrintButt, Nothing)
                Else
                    PressedStat = PressStatuse.GoodID
                    PrintOnlyButt_Click(PrintButt, Nothing)

                End If

            ElseIf e.KeyCode = Keys.Add Then

                AddButt_Click(Nothing, Nothing)

            ElseIf e.KeyCode = Keys.Divide Then

                ' Removing the selected row also takes its TotalPrice cell off the running total,
                ' so the two stay in step. ResetRadif is called after the removal.
                If DGVSelectedGoods.SelectedCells.Count > 0 Then
                    TotalPriceTxt.Text -= DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(TotalPrice.Name).Value
                    DGVSelectedGoods.Rows.Remove(DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex))
                    ResetRadif(DGVSelectedGoods)
                End If
            ElseIf e.KeyCode = Keys.Subtract Then

                PressedStat = PressStatuse.GoodID
                PayBillButt_Click(PayBillButt, Nothing)

            ElseIf e.KeyCode = Keys.Enter Then


                ' Inside the good-topic box, Enter runs the topic search and clears the box
                ' instead of confirming the keypad buffer.
                If Txt_GoodTopic.Focused Then
                    SearchGoodTopic(Txt_GoodTopic, Nothing)
                    Txt_GoodTopic.Text = ""
                    Exit Sub
                End If

                ' Enter confirms only when none of the four search boxes has focus, so typing in a
                ' search box is never taken as keypad input.
                If SearchNumber.Focused = False And SearchCode.Focused = False And SearchTel.Focused = False And SearchName.Focused = False Then

                    Beep()
                    ConfirmInput(Nothing, Nothing)

                    PressedInputBuffer = ""

                    ' After confirming, the selection moves to the Number or Discount cell of the
                    ' current row, matching the mode that is now active.
                    If DGVSelectedGoods.SelectedCells.Count > 0 Then
                        If PressedStat = PressStatuse.Number Then
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(NumberCol_.Name).Selected = True
                        ElseIf PressedStat = PressStatuse.Discount Then
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(DiscountPerCol_.Name).Selected = True
                        End If
                    End If

                    DGVSelectedGoods.Focus()
                End If
            ElseIf e.KeyCode = Keys.Escape Then


                Reset_Click()

            ElseIf e.KeyCode = Keys.Back Then

                ' Backspace edits the keypad buffer only while neither SearchNumber nor Price1 has
                ' focus, so those boxes keep their normal editing.
                If SearchNumber.Focused = False And (Price1 Is Nothing OrElse Price1.Focused = False) Then



                    If Not PressedInputBuffer Is Nothing AndAlso PressedInputBuffer.Length > 0 Then
                        PressedInputBuffer = PressedInputBuffer.Substring(0, PressedInputBuffer.Length - 1)

                        ShowPressedInput()
                    End If
                End If

            ElseIf e.KeyCode = Keys.Multiply Then

                ' The calculator is closed before ShowDialog so it always opens again as a fresh
                ' modal window.
                My.Forms.CalculatorView.Close()
                My.Forms.CalculatorView.ShowDialog()

            ElseIf e.KeyCode = Keys.Space Then

                ' In restaurant mode, Space switches between the two radio buttons. Outside that
                ' mode it does nothing here.
                If Publics.Setting.IsRestaurant Then

                    If RadioMosh.Checked Then
                        RadioPakat.Checked = True
                    Else
                        RadioMosh.Checked = True
                    End If

                End If
            End If
            Exit Sub


        Catch ex As Exception
            ' The exception's Source is replaced with a fixed code before ShowError is called.
            ex.Source = "879802"

            Publics.ShowError(ex, True)


        End Try

    End Sub

    Private Sub TouchView_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress


        Try

            Dim noSearchFocused = SearchNumber.Focused = False And SearchCode.Focused = False And SearchTel.Focused = False And SearchName.Focused = False

            Dim noPriceFocused = If(Not Price1 Is Nothing, Price1.Focused = False, True)

            If noSearchFocused And noPriceFocused Then


                If e.KeyChar >= "0" And e.KeyChar <= "9" Then
                    Try

                        If Not DGVSelectedGoods.Focused Then
                            DGVSelectedGoods.Focus()
                        End If
                        ' The buffer is cleared before the new digit is added once it passes a
                        ' length limit. The limit is 4 characters in Number mode, 6 in other modes
                        ' when SystemCode is "32690", and 21 in any case. Example: in Number mode,
                        ' "1234" followed by 5 becomes "5".
                        If Not PressedInputBuffer Is Nothing AndAlso ((PressedInputBuffer.Length > 3 And PressedStat = PressStatuse.Number) Or (PressedInputBuffer.Length > 5 And PressedStat <> PressStatuse.Number And CType(Publics.Setting.SystemCode, String) = "32690") Or PressedInputBuffer.Length > 20) Then PressedInputBuffer = ""
                        PressedInputBuffer += Convert.ToChar(e.KeyChar)
                    Catch ex As Exception
                        ' If building the buffer fails, it is cleared rather than left partly
                        ' updated.
                        PressedInputBuffer = ""
                    End Try

                    ShowPressedInput()

                ElseIf e.KeyChar = "." AndAlso PressedStat = PressStatuse.Number AndAlso Not PressedInputBuffer Is Nothing AndAlso PressedInputBuffer.Length > 0 AndAlso Not PressedInputBuffer.Contains(".") Then
                    Try
                        If Not PressedInputBuffer Is Nothing AndAlso PressedInputBuffer.Length > 3 Then PressedInputBuffer = ""
                        PressedInputBuffer += Convert.ToChar(e.KeyChar)
                    Catch ex As Exception
                        PressedInputBuffer = ""
                    End Try
                    ShowPressedInput()

                End If
            End If


        Catch ex As Exception
            ex.Source = "879802"

            Publics.ShowError(ex, True)


        End Try


    End Sub


    ''' <summary>
    ''' The buffer is shown under a label for the current mode. Discount and Number show it as
    ''' typed.
    ''' </summary>
    Private Sub ShowPressedInput()
        If PressedStat = PressStatuse.GoodID Then



            ' In GoodID mode, the buffer is matched against each good's Code. On a match, the
            ' good's Topic is shown after the code.
            Dim index = Publics.Goods.ToList().FindIndex(Function(good) good.Code = PressedInputBuffer)
            If index > -1 Then

                OrderNumberTxt.TextAlign = HorizontalAlignment.Left
                OrderNumberTxt.Text = "کد:" & PressedInputBuffer & " " & Publics.Goods(index).Topic

            Else
                ' If no good matches and the buffer has more than three characters, it is shown
                ' with thousands separators. Example: "12345" is shown as 12,345.
                OrderNumberTxt.Text = "کد:" & If(PressedInputBuffer.Length <= 3, PressedInputBuffer, (CDbl(PressedInputBuffer) * 1).ToString("#,##0"))
            End If
        ElseIf PressedStat = PressStatuse.Number Then
            OrderNumberTxt.Text = "تعداد:" & PressedInputBuffer
        ElseIf PressedStat = PressStatuse.Discount Then
            OrderNumberTxt.Text = "تخفیف:" & PressedInputBuffer
        End If

    End Sub

    Private Sub SaloonButton_MouseDown(sender As Button, e As MouseEventArgs)
        ' The hall ID is stored in the button's Tag, so a click loads that hall's tables.
        UpdateTables(CInt(sender.Tag))
    End Sub

    Public Sub UpdateSaloons()

        Dim counter = 0
        ' A new list replaces PublicVars.SaloonButtons on every call.
        PublicVars.SaloonButtons = New List(Of Button)
        If Not Publics.Saloons Is Nothing Then

            Dim rows = Publics.Saloons.ToList().FindAll(Function(saloon) saloon.IsActive = True)
            ' Hall buttons are built only when more than one hall is active. A single active hall
            ' has its tables loaded without a button.
            If rows.Count > 1 Then
                ' counter counts only the active halls, so counter is always the index of the
                ' button just added.
                For i = 0 To Publics.Saloons.Length - 1



                    If Publics.Saloons(i).IsActive Then
                        Dim btn As New Button
                        btn.UseVisualStyleBackColor = True
                        btn.Width = 60
                        btn.Height = 30
                        btn.Visible = True
                        btn.Tag = Publics.Saloons(i).ID
                        btn.FlatStyle = FlatStyle.Flat
                        btn.FlatAppearance.BorderSize = 3
                        btn.Font = New Font("BNazanin", 12, FontStyle.Regular, GraphicsUnit.Pixel)
                        AddHandler btn.MouseDown, AddressOf SaloonButton_MouseDown


                        PublicVars.SaloonButtons.Add(btn)

                        PanelTable.Controls.Add(PublicVars.SaloonButtons(PublicVars.SaloonButtons.Count - 1))


                        PublicVars.SaloonButtons(counter).Visible = True
                        PublicVars.SaloonButtons(counter).FlatAppearance.BorderColor = Color.White

                        PublicVars.SaloonButtons(counter).Name = "table" & counter.ToString
                        PublicVars.SaloonButtons(counter).Tag = Publics.Saloons(i).ID
                        PublicVars.SaloonButtons(counter).Text = Publics.Saloons(i).Topic
                        ' Buttons are laid out in columns of 12. Example: counter 13 gives column
                        ' 1 and row 1, so the button sits at (60, 30) with the 60×30 size.
                        PublicVars.SaloonButtons(counter).Location = New Point((counter \ 12) * PublicVars.SaloonButtons(counter).Width, ((counter Mod 12) * PublicVars.SaloonButtons(counter).Height))


                        counter += 1

                    End If

                Next

                ' After the buttons are built, the tables of the first active hall are loaded.
                UpdateTables(rows(0).ID)
            ElseIf rows.Count = 1 Then
                UpdateTables(rows(0).ID)
            End If
        Else
            ' When there is no hall list at all, UpdateTables is called with 0.
            UpdateTables(0)
        End If

    End Sub

End Class
End Namespace
