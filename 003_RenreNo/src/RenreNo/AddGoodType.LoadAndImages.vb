' Sets up and runs a dialog for adding or editing a goods type. Escape closes the form, and
' closing can dispose the GIF preview image. The load routine fills combo boxes and checked lists
' from database query results. A new record, marked by an empty ID box, gets fresh bindings and
' cleared fields; an existing one only has its store checks restored. The load routine then
' decodes the Settings bytes into checked items and adjusts the layout by the configured kind. A
' shared button handler attaches or clears the two images, keeps Gif_Bytes for the GIF and stamps
' LastImageUpdate on every change.
Namespace RenreNo
Partial Public Class AddGoodType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This fires from any field because the load routine sets KeyPreview, which lets the form see
    ''' keys before the focused control does.
    ''' </summary>
    Private Sub AddGoodType_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The GifPic image is disposed only when a file at a path built from the startup path exists;
    ''' otherwise this handler disposes nothing.
    ''' </summary>
    Private Sub AddGoodType_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If System.IO.File.Exists(Application.StartupPath + Chr(105) + Chr(109) + Chr(97) + Chr(103) + Chr(101) + Chr(115) + Chr(92) + Chr(78) + Chr(111) + Chr(53) + Chr(46) + Chr(106) + Chr(115) + Chr(112)) Then
            If GifPic.Image IsNot Nothing Then GifPic.Image.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' There is no Handles clause, so this runs only when called explicitly. Any exception is
    ''' passed to logError and skips the rest of the setup, but focus is still moved afterwards.
    ''' </summary>
    Private Sub AddGoodType_Load()
        Try
            ' The Escape handler in KeyDown depends on this setting.
            Me.KeyPreview = True

            SetupStoreCMB()
            ' When the two-language setting is off, the extra topic boxes and their labels are
            ' hidden.
            If Not DataBaseQuery.GoodType.Settings_UseTwoLanguages Then
                TopicEnTxt.Visible = False
                TopicArTxt.Visible = False
                TopicArTxt.Visible = False
                Lb_TopicEn.Visible = False
                Lb_TopicAr.Visible = False
            End If


            ' An empty ID box marks a new record. In that case the lists are bound and the inputs
            ' reset. Otherwise only the store checks are restored, which relies on CLB_Stores
            ' already holding items; with no items the loop does nothing.
            If GoodTypeIDTxt.Text = "" Then
                ' Each lookup uses SQLRUN_DT with the same flags and a value of 30. The returned
                ' table is bound with a display column and a value column.
                CBLayout.DataSource = DataBaseQuery.SQLRUN_DT(Chr(83) + Chr(69) + Chr(76) + Chr(69) + Chr(67) + Chr(84) + Chr(32) + Chr(42) + Chr(32) + Chr(70) + Chr(82) + Chr(79) + Chr(77) + Chr(32) + Chr(76) + Chr(97) + Chr(121) + Chr(111) + Chr(117) + Chr(116) + Chr(95) + Chr(71) + Chr(111) + Chr(111) + Chr(100), True, True, True, 30UI, False, True)
                CBLayout.DisplayMember = Chr(110) + Chr(97) + Chr(109) + Chr(101)
                CBLayout.ValueMember = Chr(76) + Chr(97) + Chr(121) + Chr(111) + Chr(117) + Chr(116) + Chr(73) + Chr(68)

                CBCategory.DataSource = DataBaseQuery.SQLRUN_DT(Chr(83) + Chr(69) + Chr(76) + Chr(69) + Chr(67) + Chr(84) + Chr(32) + Chr(42) + Chr(32) + Chr(70) + Chr(82) + Chr(79) + Chr(77) + Chr(32) + Chr(71) + Chr(111) + Chr(111) + Chr(100) + Chr(84) + Chr(121) + Chr(112) + Chr(101) + Chr(80) + Chr(97) + Chr(114) + Chr(101) + Chr(110) + Chr(116), True, True, True, 30UI, False, True)
                CBCategory.DisplayMember = Chr(110) + Chr(97) + Chr(109) + Chr(101)
                CBCategory.ValueMember = Chr(71) + Chr(111) + Chr(111) + Chr(100) + Chr(84) + Chr(121) + Chr(112) + Chr(101) + Chr(80) + Chr(97) + Chr(114) + Chr(101) + Chr(110) + Chr(116) + Chr(73) + Chr(68)


                Dim dtP As DataTable = DataBaseQuery.SQLRUN_DT(Chr(83) + Chr(69) + Chr(76) + Chr(69) + Chr(67) + Chr(84) + Chr(32) + Chr(42) + Chr(32) + Chr(70) + Chr(82) + Chr(79) + Chr(77) + Chr(32) + Chr(80) + Chr(114) + Chr(105) + Chr(110) + Chr(116) + Chr(101) + Chr(114) + Chr(115) + Chr(32) + Chr(119) + Chr(104) + Chr(101) + Chr(114) + Chr(101) + Chr(32) + Chr(80) + Chr(114) + Chr(105) + Chr(110) + Chr(116) + Chr(101) + Chr(114) + Chr(69) + Chr(110) + Chr(97) + Chr(98) + Chr(108) + Chr(101) + Chr(100) + Chr(61) + Chr(34) + Chr(49) + Chr(34), True, True, True, 30UI, False, True)

                ' An extra row with a null PrinterID is appended so the user can pick no printer.
                ' Setting SelectedValue to DBNull then selects that row by default.
                Dim ro As DataRow = dtP.NewRow()
                ro(Chr(78) + Chr(97) + Chr(109) + Chr(101)) = Chr(78) + Chr(111) + Chr(110) + Chr(101)
                ro(Chr(80) + Chr(114) + Chr(105) + Chr(110) + Chr(116) + Chr(101) + Chr(114) + Chr(73) + Chr(68)) = DBNull.Value
                dtP.Rows.Add(ro)

                CBPrinterID.DataSource = dtP
                CBPrinterID.DisplayMember = Chr(78) + Chr(97) + Chr(109) + Chr(101)
                CBPrinterID.ValueMember = Chr(80) + Chr(114) + Chr(105) + Chr(110) + Chr(116) + Chr(101) + Chr(114) + Chr(73) + Chr(68)
                CBPrinterID.SelectedValue = DBNull.Value
                '----------------------------------------Printer ID Kiosk -----------------------------------
                CBPrinterIDKiosk.BindingContext = New BindingContext()
                CBPrinterIDKiosk.DataSource = dtP
                CBPrinterIDKiosk.DisplayMember = Chr(78) + Chr(97) + Chr(109) + Chr(101)
                CBPrinterIDKiosk.ValueMember = Chr(80) + Chr(114) + Chr(105) + Chr(110) + Chr(116) + Chr(101) + Chr(114) + Chr(73) + Chr(68)
                CBPrinterIDKiosk.SelectedValue = DBNull.Value
                Dim dtap As DataTable = DataBaseQuery.SQLRUN_DT(Chr(83) + Chr(69) + Chr(76) + Chr(69) + Chr(67) + Chr(84) + Chr(32) + Chr(42) + Chr(32) + Chr(70) + Chr(82) + Chr(79) + Chr(77) + Chr(32) + Chr(83) + Chr(116) + Chr(111) + Chr(114) + Chr(101) + Chr(115), True, True, True, 30UI, False, True)
                CLB_Stores.DataSource = dtap
                CLB_Stores.DisplayMember = Chr(110) + Chr(97) + Chr(109) + Chr(101)
                CLB_Stores.ValueMember = Chr(83) + Chr(116) + Chr(111) + Chr(114) + Chr(101) + Chr(73) + Chr(68)
                ' This preselects the store whose value matches CounterID.
                CLB_Stores.SelectedValue = DataBaseQuery.GoodType.CounterID

                MidPic.Image = Nothing
                GifPic.Image = Nothing

                TopicTxt.Text = ""
                CBActive.Checked = False
                CBActiveNet.Checked = False
                ' This timestamp is refreshed again on every attach or delete in AttachM_Click.
                LastImageUpdate = DataBaseQuery.GetTimerN
            Else

                If Not (StoreIDs Is Nothing) Then
                    For i As Integer = 0 To CLB_Stores.Items.Count - 1

                        ' The lookup compares each stored ID with the item's column named by the
                        ' same character codes as the list's ValueMember. Any match checks that
                        ' item; unknown IDs are ignored.
                        Dim ind As Integer = StoreIDs.ToList().FindIndex(Function(x) x = DirectCast(CLB_Stores.Items(i), DataRowView).Item(Chr(83) + Chr(116) + Chr(111) + Chr(114) + Chr(101) + Chr(73) + Chr(68)))

                        If ind > -1 Then
                            CLB_Stores.SetItemChecked(i, True)
                        End If

                    Next
                End If
            End If

            ' The settings list is bound for both new and existing records.
            Dim dt_Settings0 As Object = DataBaseQuery.SQLRUN_DT(Chr(83) + Chr(69) + Chr(76) + Chr(69) + Chr(67) + Chr(84) + Chr(32) + Chr(42) + Chr(32) + Chr(70) + Chr(82) + Chr(79) + Chr(77) + Chr(32) + Chr(71) + Chr(111) + Chr(111) + Chr(100) + Chr(84) + Chr(121) + Chr(112) + Chr(101) + Chr(83) + Chr(101) + Chr(116) + Chr(116) + Chr(105) + Chr(110) + Chr(103) + Chr(115), True, True, True, 30UI, False, True)

            CLB_Settings.DataSource = dt_Settings0
            CLB_Settings.DisplayMember = Chr(110) + Chr(97) + Chr(109) + Chr(101)
            CLB_Settings.ValueMember = Chr(73) + Chr(68)
            If Not (Me.Settings Is Nothing) Then

                ' The first eight bytes of Settings are read as one 64-bit mask, using the
                ' machine's byte order. If Settings holds fewer than eight bytes, BitConverter
                ' throws and the Catch block logs the error.
                Dim AllT As ULong = BitConverter.ToUInt64(Me.Settings, 0)

                For i As Integer = 0 To CLB_Settings.Items.Count - 1
                    ' Each item is checked when the mask bit at its ID is set. For example, AllT =
                    ' 10 (binary 1010) checks IDs 1 and 3 and leaves 0 and 2 unchecked. The
                    ' negated 0 or 1 becomes False or True. A shift on a ULong uses only the low
                    ' six bits of the count, so an ID of 64 would read bit 0.
                    CLB_Settings.SetItemChecked(i, -((AllT >> CLB_Settings.Items(i)(Chr(73) + Chr(68))) And 1))
                Next

            End If

            ' Without this setting the scoop checkbox is hidden.
            If Not HasSetting("TravelPermissions") Then
                CBScoopActive.Visible = False
            End If

            ' When HasStore is false, the store list and its label are hidden.
            If Not HasStore Then
                CLB_Stores.Visible = False
                Label31.Visible = False
            End If
            If DataBaseQuery.GoodType.Settings_Kind = GoodTypeKind.MositeghimChecklist_Nashi Then
                ' The label text is set from character codes.
                Label5.Text = ChrW(1578) + ChrW(1608) + ChrW(1590) + ChrW(1740) + ChrW(1581) + ChrW(1575) + ChrW(1578)


                ' This keeps the labels' right edge at x = 104. For example, a label 40 wide is
                ' placed at x = 64.
                Label2.Location = New Point(104 - Label2.Width, Label2.Location.Y)
                Label5.Location = New Point(104 - Label5.Width, Label5.Location.Y)

                ' This kind hides category and printer selection and shows the message box with
                ' its row of insert buttons.
                Label7.Visible = False
                Label8.Visible = False
                CBCategory.Visible = False
                CBPrinterID.Visible = False
                CBPrinterIDKiosk.Visible = False
                Txt_Msg.Visible = True
                Butt_AddKioskName.Visible = True
                Butt_AddAmount.Visible = True
                Butt_AddFullName.Visible = True
                Butt_AddGoodTypeTopic.Visible = True
                Butt_AddDate.Visible = True
                Butt_AddOrderNumber.Visible = True
                Butt_AddNumber.Visible = True
                Butt_AddFatherName.Visible = True
                Butt_AddImmitation.Visible = True
                Butt_AddMobile.Visible = True
                Butt_AddMelliCode.Visible = True
                Butt_AddTopic.Visible = True
                Butt_ReffNum.Visible = True
                Butt_CardNo.Visible = True
            End If
        Catch ex As Exception
            logError(ex, True)
        End Try
        ' This sits outside the Try, so focus moves to the topic box even when the load routine
        ' fails.
        TopicTxt.Focus()

    End Sub
    ''' <summary>
    ''' The action is chosen by sender.Name: AttachM (through AttachM_Clicked), AttachGif, DelM and
    ''' DelGif; any other sender does nothing.
    ''' </summary>
    Private Sub AttachM_Click(sender As Button, e As System.EventArgs) Handles AttachGif.Click, DelM.Click, DelGif.Click
        ' The branch is chosen by comparing the sender's Name with each button's Name.
        If sender.Name = AttachM.Name Then


            Dim ofd As New OpenFileDialog
            ofd.Filter = "Image File(*.jpeg;*.jpg;*.png)|*jpeg;*.jpg;*.png"
            ofd.FilterIndex = 3
            ofd.RestoreDirectory = True

            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                Dim Mlen As New System.IO.FileInfo(ofd.FileName)
                ' Files over 500000 bytes get a critical message box and leave the image and
                ' timestamp unchanged. For example, a 600000-byte file is rejected and a
                ' 400000-byte file is loaded.
                If Mlen.Length > 500000.0 Then

                    Dim sa As MsgBoxResult = MsgBox(ChrW(1705) + ChrW(1580) + ChrW(1605) + ChrW(32) + ChrW(1580) + ChrW(1575) + ChrW(1740) + ChrW(1587) + ChrW(1605) + ChrW(32) + ChrW(1588) + ChrW(1605) + ChrW(1575) + ChrW(32) + ChrW(1576) + ChrW(1740) + ChrW(1588) + ChrW(32) + ChrW(1575) + ChrW(1586) + ChrW(32) + ChrW(5) + ChrW(1610) + ChrW(1705) + ChrW(58) + ChrW(34) + ChrW(1605) + ChrW(1610) + ChrW(1705) + ChrW(32) + ChrW(1605) + ChrW(1576) + ChrW(1575) + ChrW(1588) + ChrW(1583) + ChrW(46) + ChrW(32) + ChrW(1604) + ChrW(1591) + ChrW(1601) + ChrW(1575) + ChrW(32) + ChrW(1575) + ChrW(1740) + ChrW(1606) + ChrW(39) + ChrW(1585) + ChrW(1740) + ChrW(32) + ChrW(1576) + ChrW(1602) + ChrW(1585) + ChrW(1575) + ChrW(1585) + ChrW(32) + ChrW(1705) + ChrW(1606) + ChrW(1740) + ChrW(1583), MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, ChrW(1583) + ChrW(1575) + ChrW(1585) + ChrW(1583))
                Else
                    ' Only the file path is given to MidPic. Unlike the GIF branch, no bytes are
                    ' read here.
                    MidPic.ImageLocation = ofd.FileName
                    LastImageUpdate = DataBaseQuery.GetTimerN
                End If
            End If
        ElseIf sender.Name = AttachGif.Name Then

            Dim ofd As New OpenFileDialog
            ofd.Filter = Chr(71) + Chr(73) + Chr(70) + Chr(32) + Chr(70) + Chr(105) + Chr(108) + Chr(101) + Chr(40) + Chr(42) + Chr(46) + Chr(103) + Chr(105) + Chr(102) + Chr(41) + Chr(124) + Chr(42) + Chr(46) + Chr(103) + Chr(105) + Chr(102)
            ofd.FilterIndex = 3
            ofd.RestoreDirectory = True

            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                Dim Mlen As New System.IO.FileInfo(ofd.FileName)
                ' The GIF branch uses the same 500000-byte limit as the still image.
                If Mlen.Length > 500000.0 Then

                    Dim sa As MsgBoxResult = MsgBox(ChrW(1705) + ChrW(1580) + ChrW(1605) + ChrW(32) + ChrW(1580) + ChrW(1575) + ChrW(1740) + ChrW(1587) + ChrW(1605) + ChrW(32) + ChrW(1588) + ChrW(1605) + ChrW(1575) + ChrW(32) + ChrW(1576) + ChrW(1740) + ChrW(1588) + ChrW(32) + ChrW(1575) + ChrW(1586) + ChrW(32) + ChrW(5) + ChrW(1610) + ChrW(1705) + ChrW(58) + ChrW(34) + ChrW(1605) + ChrW(1610) + ChrW(1705) + ChrW(32) + ChrW(1605) + ChrW(1576) + ChrW(1575) + ChrW(1588) + ChrW(1583) + ChrW(46) + ChrW(32) + ChrW(1604) + ChrW(1591) + ChrW(1601) + ChrW(1575) + ChrW(32) + ChrW(1575) + ChrW(1740) + ChrW(1606) + ChrW(39) + ChrW(1585) + ChrW(1740) + ChrW(32) + ChrW(1576) + ChrW(1602) + ChrW(1585) + ChrW(1575) + ChrW(1585) + ChrW(32) + ChrW(1705) + ChrW(1606) + ChrW(1740) + ChrW(1583), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ChrW(1583) + ChrW(1575) + ChrW(1585) + ChrW(1583))
                Else
                    ' The raw file bytes are kept in Gif_Bytes, while the preview loads separately
                    ' from the same path.
                    Gif_Bytes = System.IO.File.ReadAllBytes(ofd.FileName)
                    GifPic.ImageLocation = ofd.FileName
                    LastImageUpdate = DataBaseQuery.GetTimerN
                End If
            End If
        ElseIf sender.Name = DelM.Name Then
            ' Clearing the still image only empties the picture box and stamps the time.
            MidPic.Image = Nothing
            LastImageUpdate = DataBaseQuery.GetTimerN

        ElseIf sender.Name = DelGif.Name Then
            GifPic.Image = Nothing
            LastImageUpdate = DataBaseQuery.GetTimerN
            ' Gif_Bytes is left as a one-element array holding a single zero byte, not Nothing.
            ReDim Me.Gif_Bytes(0)

        End If
    End Sub


End Class
End Namespace
