' Handles the paid-price box, button tooltips, customer lookup by phone and refreshing of the
' order list on this form. Editing the paid price recomputes the change against the total. The
' phone search box rebuilds a grid of customer buttons from the customer table; each button holds
' the row's fields in its Tag and is routed to AddressButt_Click. The buttons are found again only
' by their "New_Ribbon" name prefix, so every rebuild first removes and disposes the previous set.
' RefreshOrderList passes GlobalOrderListUpdate a trigger ID and then applies pending print-state
' flags.
Imports System.IO
Imports LanviRa
Imports System.Resources

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column count for the customer-button grid; it is the divisor in the layout math, so it must
    ''' be a positive value before either search handler builds buttons.
    ''' </summary>
    Private Number_Of_Col As Integer

    Private Sub AboutUsButt_Click(sender As Object, e As EventArgs) Handles AboutUsButt.Click
        ' The printer name is set before printing so the about page goes to the customer printer.
        PrintAboutUs.PrinterName = CustomerPrinterName
        PrintAboutUs.Print_AboutUs()
    End Sub

#Region "Custom ToolTip"
    ''' <summary>
    ''' Shared by New_Butt_MouseEnter and New_Butt_MouseLeave, which show and hide it against
    ''' whichever button raised the event.
    ''' </summary>
    Private CustomToolTip As ToolTip

    ''' <summary>
    ''' Highlights the price box on click as well as on hover, so touch input also gets the
    ''' highlight.
    ''' </summary>
    Private Sub TxtPrice_MouseEnter(sender As TextBox, e As System.EventArgs) Handles Price1.Click, Price1.MouseEnter
        Price1.BackColor = Color.Blue
        Price1.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the light-gray background when the pointer leaves or focus moves away.
    ''' </summary>
    Private Sub TxtPrice_MouseLeave(sender As TextBox, e As System.EventArgs) Handles Price1.LostFocus, Price1.MouseLeave
        Price1.BackColor = Color.FromArgb(255, 232, 232, 232)
        Price1.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Computes change as total minus paid. With total 1500 and paid 1000, the change is 500, which
    ''' is more than 100, so it is formatted with the custom format string. With total 1050 it is
    ''' 50, and with total 900 it is -100 (absolute value 100, not more than 100); both are shown as
    ''' plain numbers.
    ''' </summary>
    Private Sub Price(ByVal sender As TextBox, e As EventArgs) Handles Price1.TextChanged
        Try
            Dim Price11 = CInt(Price1.Text)
            Dim Price22 As Integer = TotalPriceTxt.Text - Price11
            If Math.Abs(CDbl(TotalPriceTxt.Text) - CDbl(Price1.Text)) > 100 Then
                Price2.Text = Price22.ToString(ChrW(1575) & ChrW(1588) & ChrW(1610) & ChrW(1662) & ChrW(1740) & " " & ChrW(1606) & ChrW(1575) & ChrW(1502) & ChrW(1593) & ChrW(1578) & ChrW(1576) & ChrW(1585))
            Else
                Price2.Text = Price22
            End If
        Catch ex As Exception
            ' Any conversion failure clears the change box instead of leaving stale
            ' change showing.
            Price2.Text = ""
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The offset of minus half the size minus 5 places the tooltip above and to the left of the
    ''' button; it shows the button's AccessibleDescription for 1000 ms.
    ''' </summary>
    Private Sub New_Butt_MouseEnter(sender As Button, e As System.EventArgs)
        CustomToolTip.Show(sender.AccessibleDescription, sender, New Point(-sender.Width / 2 - 5, -sender.Height / 2 - 5), 1000)
    End Sub

    Private Sub New_Butt_MouseLeave(sender As Button, e As System.EventArgs)
        CustomToolTip.Hide(sender)
    End Sub

    ''' <summary>
    ''' Tries the search boxes in a fixed priority order: phone, then code, then name. A box whose
    ''' text is only the stripped character counts as empty.
    ''' </summary>
    Private Sub LineButt0_Click(sender As Object, e As EventArgs) Handles LineButt0.Click

        If Not SearchTel.Text.Replace(ChrW(1540), "") = "" Then
            ShowCustomerSearch(SearchTel, Nothing)
        ElseIf Not SearchCode.Text.Replace(ChrW(1540), "") = "" Then
            ShowCustomerSearch(SearchCode, Nothing)
        ElseIf Not SearchName.Text.Replace(ChrW(1540), "") = "" Then
            ShowCustomerSearch(SearchName, Nothing)
        Else
            ' With every search box empty, it lists all customers in a popup anchored bottom-left
            ' of the clicked control. A failed query (Nothing) or an empty table shows nothing.
            Dim DTC As DataTable = SelectFromDB("SELECT * FROM " & Setting.DBO_Customer & " ", True, True, True, 30UI, False, True)
            If DTC IsNot Nothing AndAlso DTC.Rows.Count > 0 Then
                Dim NewCustomer As UCList = New UCList(DTC)
                Dim newPopup As New Popup(NewCustomer, sender, Popup.ePlacement.BottomLeft, 0)
                newPopup.Show()
            End If
        End If
    End Sub

    Private Sub CanceledOrderTxt_Toggle(sender As TextBox, e As EventArgs) Handles CanceledOrderTxt.Click

        If sender.Name = CanceledOrderTxt.Name Then
            ' Each click flips the text between its two forms by inserting or removing one
            ' character after another and swapping a second character pair, so two clicks restore
            ' the original.
            If sender.Text.Contains(ChrW(1608) & "" & ChrW(1575) & "") Then
                sender.Text = sender.Text.Replace(ChrW(1608) & "" & ChrW(1575) & "", ChrW(1608)).Replace(ChrW(1710), ChrW(1573))
            Else
                sender.Text = sender.Text.Replace(ChrW(1608), ChrW(1608) & "" & ChrW(1575) & "").Replace(ChrW(1573), ChrW(1710))
            End If


            ' Reloads the order list with trigger 0 after every toggle; branch connections also
            ' refresh the header orders and the tables of the last saloon.
            GlobalOrderListUpdate(True, False, Selected_Order_Type, 0)

            If Setting.Is_Branch_CNN Then
                UpdateUnRegularCustomerOrdersInHeader(True, True)
                UpdateTables(Last_SaloonID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' KeyDown fires before the key's character reaches the box, so this exact-match query uses the
    ''' phone text as it stood before that key. Zero or several matches leave the current buttons
    ''' untouched.
    ''' </summary>
    Private Sub SearchBoxes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchTel.KeyDown
        Dim DT As DataTable = SelectFromDB("SELECT * FROM " & Setting.DBO_Customer & " WHERE CustomerTel='" & CStr(sender.Text).Replace("'", "''") & "'", True, True, True, 30UI, False, True)
        Dim i As Integer
        If DT Is Nothing Then
            MsgBox(ApplicationGeneralErrorMessage, ErrorMsgStyle, ApplicationGeneralError)

        ElseIf DT.Rows.Count = 1 Then
            i = 0
            Dim TheButtons As New List(Of Button)
            ' Matching buttons are gathered first and removed afterwards, because removing from
            ' Me.Controls while enumerating it would change the collection being walked.
            For Each ctrl As Control In Me.Controls
                If ctrl.Name.Contains("New_Ribbon") Then
                    TheButtons.Add(ctrl)
                End If
            Next
            Dim LastLen = TheButtons.Count - 1
            i = 0
            While i <= LastLen
                ' Each button is detached from the form before its images and the button itself
                ' are disposed.
                Me.Controls.Remove(TheButtons(i))
                If TheButtons(i).BackgroundImage IsNot Nothing Then TheButtons(i).BackgroundImage.Dispose()
                If TheButtons(i).Image IsNot Nothing Then TheButtons(i).Image.Dispose()
                TheButtons(i).Dispose()
                i += 1
            End While
            i = 0
            For Each row As DataRow In DT.Rows

                ' Rows with a ShouldBeTriggered of -1 and no address get no button; i only
                ' advances for buttons that are built, so skipped rows leave no gap in the grid.
                If row("ShouldBeTriggered") = -1 AndAlso (row("CustomerAddress") Is DBNull.Value OrElse row("CustomerAddress").ToString.Replace(ChrW(1540), "") = "") Then Continue For
                Dim Temp_Butt As New Button
                Temp_Butt.Name = "New_Ribbon" & CStr(i)
                Dim Butt_Text As String = row("CustomerTel")
                Temp_Butt.Text = row("FullName")

                Temp_Butt.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\Murica.png")
                Temp_Butt.BackgroundImageLayout = ImageLayout.Stretch

                If Not row("Image") Is DBNull.Value Then
                    Dim bytes As Byte() = row("Image")
                    ' The decoded picture is copied into a new 50x50 Bitmap, so the original image
                    ' and its stream can be disposed straight away.
                    Dim stream As New MemoryStream(bytes)
                    Dim img As Image = Image.FromStream(stream)
                    Dim resizedImg As New Bitmap(img, New Size(50, 50))
                    img.Dispose()
                    stream.Dispose()
                    Temp_Butt.Image = resizedImg
                End If

                Temp_Butt.ImageAlign = ContentAlignment.BottomRight
                Temp_Butt.TextAlign = ContentAlignment.TopLeft
                Temp_Butt.RightToLeft = RightToLeft.Yes
                Temp_Butt.Size = New Size(137, 50)
                ' VB Mod keeps the dividend's sign, so (0 - i) Mod N runs 0, -1 … -(N-1) and the
                ' buttons fill right to left. With N = 3: i = 0, 1, 2 sit at offsets 0, -137, -274
                ' on row y = 10; i = 3 wraps to offset 0 at y = 62.
                Temp_Butt.Location = New Point(ScreenWidth - PictureBox4.Width - 5 - Temp_Butt.Width + ((0 - i) Mod Number_Of_Col) * Temp_Butt.Width, 10 + 52 * Math.Floor(i / Number_Of_Col))
                Temp_Butt.FlatStyle = FlatStyle.Flat
                Temp_Butt.FlatAppearance.BorderSize = 0
                Temp_Butt.Font = New Font("B Nazanin", 8, FontStyle.Bold)
                ' Packs seven fields in a fixed order, joined by a single separator character:
                ' address, flag, name, phone, postcode, extra information, food preference.
                Temp_Butt.Tag = row("CustomerAddress") & ChrW(1744) & row("ShouldBeTriggered") & ChrW(1744) & row("FullName") & ChrW(1744) & row("CustomerTel") & ChrW(1744) & row("CustomerCodePost") & ChrW(1744) & row("ExtraInformation") & ChrW(1744) & row("FoodPrefrence")
                Temp_Butt.BackColor = Color.FromArgb(150, 255, 215, 0)
                Me.Controls.Add(Temp_Butt)

                AddHandler Temp_Butt.MouseDown, AddressOf AddressButt_Click
                ' Invokes the handler directly with a synthetic one-click left-button event, so a
                ' single exact match is selected without being tapped.
                AddressButt_Click(Temp_Butt, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, Temp_Butt.Location.X, Temp_Butt.Location.Y, 0))
                i += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears the old buttons on every change, including when the box becomes empty, so clearing
    ''' the box also clears the grid.
    ''' </summary>
    Private Sub SearchBoxes_TextChanged(ByVal sender As TextBox, ByVal e As System.EventArgs) Handles SearchTel.TextChanged
        Dim i = 0
        Dim TheButtons As New List(Of Button)
        For Each ctrl As Control In Me.Controls
            If ctrl.Name.Contains("New_Ribbon") Then
                TheButtons.Add(ctrl)
            End If
        Next
        Dim LastLen = TheButtons.Count - 1
        i = 0
        While i <= LastLen
            Me.Controls.Remove(TheButtons(i))
            If TheButtons(i).BackgroundImage IsNot Nothing Then TheButtons(i).BackgroundImage.Dispose()
            If TheButtons(i).Image IsNot Nothing Then TheButtons(i).Image.Dispose()
            TheButtons(i).Dispose()
            i += 1
        End While
        If sender.Text <> "" Then
            ' Appending "%" makes this a prefix match; single quotes are doubled to keep the typed
            ' text inside the SQL literal.
            Dim DT As DataTable = SelectFromDB("SELECT * FROM " & Setting.DBO_Customer & " WHERE CustomerTel LIKE '" & sender.Text.Replace("'", "''") & "%'", True, True, True, 30UI, False, True)
            If DT Is Nothing Then
                MsgBox(ApplicationGeneralErrorMessage, ErrorMsgStyle, ApplicationGeneralError)

            Else
                i = 0
                For Each row As DataRow In DT.Rows
                    If row("ShouldBeTriggered") = -1 AndAlso (row("CustomerAddress") Is DBNull.Value OrElse row("CustomerAddress").ToString.Replace(ChrW(1540), "") = "") Then Continue For
                    Dim Temp_Butt As New Button
                    Temp_Butt.Name = "New_Ribbon" & CStr(i)
                    Dim Butt_Text As String = row("CustomerTel")
                    Temp_Butt.Text = row("FullName")
                    Temp_Butt.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\Murica.png")
                    Temp_Butt.BackgroundImageLayout = ImageLayout.Stretch
                    If Not row("Image") Is DBNull.Value Then
                        Dim bytes As Byte() = row("Image")
                        Dim stream As New MemoryStream(bytes)
                        Dim img As Image = Image.FromStream(stream)
                        Dim resizedImg As New Bitmap(img, New Size(50, 50))
                        img.Dispose()
                        stream.Dispose()
                        Temp_Butt.Image = resizedImg
                    End If
                    Temp_Butt.ImageAlign = ContentAlignment.BottomRight
                    Temp_Butt.TextAlign = ContentAlignment.TopLeft
                    Temp_Butt.RightToLeft = RightToLeft.Yes
                    Temp_Butt.Size = New Size(137, 50)
                    Temp_Butt.Location = New Point(ScreenWidth - PictureBox4.Width - 5 - Temp_Butt.Width + ((0 - i) Mod Number_Of_Col) * Temp_Butt.Width, 10 + 52 * Math.Floor(i / Number_Of_Col))
                    Temp_Butt.FlatStyle = FlatStyle.Flat
                    Temp_Butt.FlatAppearance.BorderSize = 0
                    Temp_Butt.Font = New Font("B Nazanin", 8, FontStyle.Bold)
                    Temp_Butt.Tag = row("CustomerAddress") & ChrW(1744) & row("ShouldBeTriggered") & ChrW(1744) & row("FullName") & ChrW(1744) & row("CustomerTel") & ChrW(1744) & row("CustomerCodePost") & ChrW(1744) & row("ExtraInformation") & ChrW(1744) & row("FoodPrefrence")
                    Temp_Butt.BackColor = Color.FromArgb(150, 255, 215, 0)
                    Me.Controls.Add(Temp_Butt)
                    ' Unlike the KeyDown path, these buttons are only wired to the handler and
                    ' wait for a tap.
                    AddHandler Temp_Butt.MouseDown, AddressOf AddressButt_Click
                    i += 1
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' When AddOrRemove is True, the list reload is skipped and only the print flag and reset steps
    ''' run.
    ''' </summary>
    Private Sub RefreshOrderList(Auto_Update As Boolean, AddOrRemove As Boolean)

        If Not AddOrRemove Then
            Dim TriggerID As Integer
            If CBNowDate.Checked Then
                TriggerID = InternalOrderNumber
                ' When the last order timestamp is below 100 times the order-number base, the
                ' trigger comes from FindActivePlace instead of the raw internal order number.
                If LastOrderTimeStamp < Setting.OrderNumberBase * 100 And TriggerID = InternalOrderNumber Then
                    TriggerID = FindActivePlace(TriggerID)
                End If
            Else
                ' The three selections are joined as text before CInt, so items "20", "3" and "4"
                ' give 2034; any zero padding must already be part of the items.
                TriggerID = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
            End If
            GlobalOrderListUpdate(True, Auto_Update, Selected_Order_Type, TriggerID)
        End If

        If NewPrintData.PrintCounterDec Then
            ' Ticks the print column of the first row whose order Guid matches newIDupdate, then
            ' stops.
            For i = 0 To DGVOrders.Rows.Count - 1
                Dim ID = CType(DGVOrders.Rows(i).Cells(OrderIDCol.Name).Value, System.Guid)
                If ID = NewPrintData.newIDupdate Then
                    DGVOrders.Rows(i).Cells(PrintValCol.Name).Value = True
                    Exit For
                End If
            Next
        End If

        ' The reset runs last, after the list and the print flags have been updated.
        If NewPrintData.Reset_OL Then Reset_Click()

    End Sub


End Class
End Namespace
