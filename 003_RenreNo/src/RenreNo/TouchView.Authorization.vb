' Sets up the touch order screen in two steps. One routine moves the two order grids, their
' captions and the Panel1 controls to the left. The other applies images and visibility to the
' function buttons from the cSU flags. When its argument is True, it also packs the visible
' buttons into a two-column grid anchored at CalButt. A running counter gives each placed button
' the next grid slot, so the order of the button blocks sets their on-screen order.
Imports CalraRel.ClientSharedClass
Imports RenreNo.SharedClass

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled from cDM.GetDataTable on every SessionAuthorization call, replacing any earlier
    ''' table.
    ''' </summary>
    Dim Channelization_DataTable As DataTable

    ''' <summary>
    ''' The argument is subtracted from the shared left edge of 40, so a value of 10 puts both grids
    ''' and their captions at X = 30. The grids' heights and vertical positions are fixed here,
    ''' whatever the argument.
    ''' </summary>
    Private Sub Authorization(ByVal subMid_DgvPayBillOrders As Integer)
        Me.Width = SharedForm.TableButtPic.Width - 6
        DGVOrders.Height = 220
        DGVPayBillOrders.Height = 200

        Me.NotCanceledOrderTxt.Location = New Point(40 - subMid_DgvPayBillOrders, 0)
        Me.PayBilledOrderTxt.Location = New Point(40 - subMid_DgvPayBillOrders, 260)
        Me.DGVPayBillOrders.Location = New Point(40 - subMid_DgvPayBillOrders, 292)
        Me.DGVOrders.Location = New Point(40 - subMid_DgvPayBillOrders, 32)
        ' The caption widths are copied after the grid sizes are settled, so each caption matches
        ' its grid.
        Me.NotCanceledOrderTxt.Width = DGVOrders.Width
        Me.PayBilledOrderTxt.Width = DGVPayBillOrders.Width

        For Each a As Control In Me.Panel1.Controls
            ' Every Panel1 control moves 225 px left except LeftandRight, which moves 236 px left.
            If a.Name = Me.LeftandRight.Name Then a.Location = New Point(a.Location.X - 236, a.Location.Y) Else a.Location = New Point(a.Location.X - 225, a.Location.Y)
        Next
        ' If LeftandRight is a Panel1 control, this cancels most of the loop's shift, so its net
        ' move is 11 px left.
        Me.LeftandRight.Location = New Point(Me.LeftandRight.Location.X + 225, Me.LeftandRight.Location.Y)
    End Sub

    ''' <summary>
    ''' When Authorization is False, each button keeps its current position and only its image and
    ''' visibility change. Bitmap.FromFile loads a new image from the application folder on each
    ''' call and throws if the file is missing.
    ''' </summary>
    Private Sub SessionAuthorization(ByVal Authorization As Boolean)

        ' Num is the next free slot. Slot n sits at CalButt.X - 100*(n Mod 2), CalButt.Y + 40*(n \
        ' 2). For example, n = 3 gives X - 100, Y + 40.
        Dim Num As Integer = 0
        CalButt.Text = ""
        CalButt.Image = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881197))
        CalButt.FlatStyle = FlatStyle.Popup
        CalButt.FlatAppearance.BorderSize = 0
        CalButt.Visible = cSU.nOPC
        ' CalButt takes slot 0 only when it is visible. If it is hidden, the next visible button
        ' moves onto CalButt's own spot.
        If CalButt.Visible Then Num += 1

        VirtualKeyboardButt.Text = ""
        VirtualKeyboardButt.Image = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881238))
        VirtualKeyboardButt.FlatStyle = FlatStyle.Popup
        VirtualKeyboardButt.FlatAppearance.BorderSize = 0
        VirtualKeyboardButt.Visible = cSU.Pub_Keyboard
        If Authorization And VirtualKeyboardButt.Visible Then

            VirtualKeyboardButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If

        BespokenButt.Text = ""
        BespokenButt.Image = Nothing
        BespokenButt.BackgroundImageLayout = ImageLayout.Zoom
        BespokenButt.BackgroundImage = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881275))
        BespokenButt.ImageAlign = ContentAlignment.MiddleCenter
        BespokenButt.FlatStyle = FlatStyle.Flat
        BespokenButt.FlatAppearance.BorderSize = 0
        ' Both conditions must hold: the nOrderHidden flag is off and the merchant rule is on.
        BespokenButt.Visible = Not cSU.nOrderHidden And MerchantParameter.Rule_EatGoRecognition
        If Authorization And BespokenButt.Visible Then

            BespokenButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If

        PrintButt.Text = ""
        PrintButt.BackgroundImageLayout = ImageLayout.Zoom
        PrintButt.BackgroundImage = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881312))
        PrintButt.FlatAppearance.BorderSize = 0
        PrintButt.FlatStyle = FlatStyle.Popup
        PrintButt.Visible = cSU.nPrint
        If Authorization And PrintButt.Visible Then

            PrintButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If

        ReadyButt.Text = ""
        ReadyButt.BackgroundImageLayout = ImageLayout.Zoom
        ReadyButt.BackgroundImage = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881347))
        ReadyButt.FlatAppearance.BorderSize = 0
        ReadyButt.FlatStyle = FlatStyle.Popup
        ReadyButt.Visible = cSU.Action_Dish
        If Authorization And ReadyButt.Visible Then

            ReadyButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If

        ' Loaded here, between button blocks, but the result does not affect any button's layout.
        Channelization_DataTable = cDM.GetDataTable(GetStr(881378), True, True, True, 30UI, False, True)

        DeliveryButt.Text = ""
        DeliveryButt.BackgroundImageLayout = ImageLayout.Zoom
        DeliveryButt.BackgroundImage = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881483))
        DeliveryButt.FlatAppearance.BorderSize = 0
        DeliveryButt.FlatStyle = FlatStyle.Popup
        DeliveryButt.Visible = Not cSU.CalraRelNotInDel
        If Authorization And DeliveryButt.Visible Then

            DeliveryButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If

        OfficialPrintButt.Text = ""
        OfficialPrintButt.BackgroundImageLayout = ImageLayout.Zoom
        OfficialPrintButt.BackgroundImage = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881520))
        OfficialPrintButt.FlatAppearance.BorderSize = 0
        OfficialPrintButt.FlatStyle = FlatStyle.Popup
        OfficialPrintButt.Visible = cSU.Official_Print

        If Authorization And OfficialPrintButt.Visible Then
            OfficialPrintButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If

        AboutUsButt.Text = ""
        AboutUsButt.BackgroundImageLayout = ImageLayout.Zoom
        AboutUsButt.BackgroundImage = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory & GetStr(881567))
        AboutUsButt.FlatAppearance.BorderSize = 0
        AboutUsButt.FlatStyle = FlatStyle.Popup
        ' If OfficialPrintButt is hidden, AboutUsButt first takes BespokenButt's position. A
        ' visible AboutUsButt then gets a grid slot below, so this copied position lasts only when
        ' AboutUsButt is hidden.
        If Authorization And Not OfficialPrintButt.Visible Then
            AboutUsButt.Location = BespokenButt.Location
        End If
        AboutUsButt.Visible = cSU.Client_Help

        If Authorization And AboutUsButt.Visible Then

            AboutUsButt.Location = New Point(Me.CalButt.Location.X - 100 * (Num Mod 2), Me.CalButt.Location.Y + 40 * (Num \ 2))
            Num += 1
        End If


    End Sub

End Class
End Namespace
