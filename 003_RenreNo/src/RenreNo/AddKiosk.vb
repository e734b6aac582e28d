' A Windows Forms dialog that adds a kiosk record or edits an existing one. On load it fills the
' account, detail-account and store combo boxes, each with a "..." placeholder row. It then either
' clears the selections (add mode, KioskID = 0) or copies the row for KioskID into the controls,
' unpacking a two-byte flag array into checkboxes. Saving validates the text fields, rejects an
' instance name already used by another kiosk, packs the checkboxes back into the same bit layout
' and passes a BaseDataTable.Kiosk to SaveSetIntegrity. Focus handlers show or hide the on-screen
' keyboard per field.
Namespace RenreNo
Public Class AddKiosk
    ''' <summary>
    ''' Zero selects add mode. Any other value loads that kiosk and is passed back on save, so the
    ''' duplicate-name check skips the record itself.
    ''' </summary>
    Public KioskID As Integer = 0 'for edit
    Private KeyboardProcess As Process

    Private Sub Keypressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form without saving. This only reaches the form because Load sets
        ' KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub AddKiosk_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    Private Sub AddKiosk_Load() Handles MyBase.Load
        Try
            ' Sends key presses to the form before the focused control, so the Escape handler
            ' fires from any field.
            KeyPreview = True
            GlobalProgram.ShowVKeyBoard()

            'Load Account ID
            If GlobalProgram.HasFunctionality("Account") Then
                Dim DT As DataTable = SQLExec("
                    SELECT 
                        AccountID 'ID', 
                        AccountID 
                    FROM Account 
                    WHERE IsActive = 'true'", True, True, True, 30, False, True)
                If DT Is Nothing Then
                    MsgBox(BaseDataTable.ErrorMessage)
                Else
                    ' Appends a "..." row whose value is DBNull, so the combo can show "no
                    ' account" and setting SelectedValue to DBNull selects it.
                    Dim dataRow As DataRow = DT.NewRow
                    dataRow("ID") = "..."
                    dataRow("AccountID") = DBNull.Value
                    DT.Rows.Add(dataRow)
                    CBAccountID.DataSource = DT
                    CBAccountID.DisplayMember = "ID"
                    CBAccountID.ValueMember = "AccountID"
                End If

                ' Lists active detail accounts, leaving out any whose ID is listed under the
                ' 'FixStockLoss' lookup. It also leaves out reserved accounts except IDs 17 and
                ' 18.
                DT = SQLExec("
                    SELECT 
                        DetailAccount 'ID', 
                        DetailAccountID 
                    FROM DetailAccount 
                    WHERE IsActive = 'true' 
                        AND NOT DetailAccountID IN (SELECT SafeName FROM LkDetailAccount 
                                                        WHERE LkName = 'FixStockLoss') 
                        AND (IsReserved = 'false' OR DetailAccountID = 17 OR DetailAccountID = 18)", True, True, True, 30, False, True)
                If DT Is Nothing Then
                    MsgBox(BaseDataTable.ErrorMessage)
                Else
                    Dim dataRow As DataRow = DT.NewRow
                    dataRow("ID") = "..."
                    dataRow("DetailAccountID") = DBNull.Value
                    DT.Rows.Add(dataRow)
                    CBDetailAccount.DataSource = DT
                    CBDetailAccount.DisplayMember = "ID"
                    CBDetailAccount.ValueMember = "DetailAccountID"
                    ' Starts on the placeholder row in both modes. Edit mode later overwrites this
                    ' with the stored ID.
                    CBDetailAccount.SelectedValue = DBNull.Value
                End If
            Else
                ' Without the Account feature the account controls are hidden. Save then reads no
                ' selection from them and stores 0 for both IDs.
                CBAccountID.Visible = False
                LabAccountID.Visible = False
                CBDetailAccount.Visible = False
                LabDetailAccount.Visible = False
            End If

            'Load StoreID
            If GlobalProgram.HasFunctionality("Store") Then
                Dim DTStoreID As DataTable = SQLExec("SELECT StoreID 'ID', StoreID 'StoreID' FROM Store WHERE IsActive = 'true'", True, True, True, 30, False, True)
                If DTStoreID Is Nothing Then
                    MsgBox(BaseDataTable.ErrorMessage)
                Else
                    Dim dataRow As DataRow = DTStoreID.NewRow
                    dataRow("ID") = "..."
                    dataRow("StoreID") = DBNull.Value
                    DTStoreID.Rows.Add(dataRow)
                    CBStoreID.DataSource = DTStoreID
                    CBStoreID.DisplayMember = "ID"
                    CBStoreID.ValueMember = "StoreID"
                End If
            Else
                CBStoreID.Visible = False
                LabStoreID.Visible = False
            End If

            ' Add mode selects the placeholder rows so the form opens with no account or store
            ' chosen.
            If KioskID = 0 Then
                CBAccountID.SelectedValue = DBNull.Value
                CBStoreID.SelectedValue = DBNull.Value
            Else
                'EDIT mode
                Dim DT As DataTable = SQLExec("SELECT * FROM Kiosk WHERE KioskID=" & KioskID, True, True, True, 30, False, True)
                ' A failed query leaves nothing to edit, so the form closes right after the error.
                If DT Is Nothing Then
                    MsgBox(BaseDataTable.ErrorMessage, vbExclamation, BaseDataTable.Alert)
                    Me.Close()
                    Exit Sub
                End If
                ' No row for this KioskID: a message is shown and the form closes.
                If DT.Rows.Count = 0 Then
                    MsgBox("هەڵەیەک کەوتە سەرپەڕەکە بۆ سەرچاوەیەک کە هەیە دەستپێبکە و دووبارە هەوڵبدەوە", vbExclamation, BaseDataTable.Alert)
                    Me.Close()
                Else
                    ' Each nullable column becomes an empty string, so a DBNull never reaches a
                    ' TextBox.
                    InstanceNameTxt.Text = If(DT.Rows(0)("InstanceName") Is DBNull.Value, "", DT.Rows(0)("InstanceName"))
                    PCNameTxt.Text = If(DT.Rows(0)("KioskName") Is DBNull.Value, "", DT.Rows(0)("KioskName"))
                    PlaceTxt.Text = If(DT.Rows(0)("PlaceName") Is DBNull.Value, "", DT.Rows(0)("PlaceName"))
                    IPTxt.Text = If(DT.Rows(0)("IPAddress") Is DBNull.Value, "", DT.Rows(0)("IPAddress"))
                    Txt_RemoteID.Text = If(DT.Rows(0)("RemoteID") Is DBNull.Value, "", DT.Rows(0)("RemoteID"))
                    Txt_RemoteID2.Text = If(DT.Rows(0)("RemoteID2") Is DBNull.Value, "", DT.Rows(0)("RemoteID2"))
                    Txt_KioskAppVersion.Text = If(DT.Rows(0)("KioskAppVersion") Is DBNull.Value, "", DT.Rows(0)("KioskAppVersion"))
                    Txt_IPPOS.Text = If(DT.Rows(0)("IP_PosServer") Is DBNull.Value, "", DT.Rows(0)("IP_PosServer"))
                    Txt_IPPrinter.Text = If(DT.Rows(0)("IPPrinter") Is DBNull.Value, "", DT.Rows(0)("IPPrinter"))

                    ' Selecting by value needs the stored ID to be present in the combo's list. A
                    ' DBNull column selects the placeholder row.
                    CBDetailAccount.SelectedValue = DT.Rows(0)("DetailAccountID")
                    CBAccountID.SelectedValue = DT.Rows(0)("AccountID")
                    CBStoreID.SelectedValue = DT.Rows(0)("StoreID")
                    CBActive.Checked = If(DT.Rows(0)("IsActive") Is DBNull.Value, False, DT.Rows(0)("IsActive"))
                    ' The flag column may be missing or only one byte long. The second byte is
                    ' read only when present; otherwise those checkboxes keep their current state.
                    Dim FaEnArConfig() As Byte = If(DT.Rows(0)("FaEnArConfig") Is DBNull.Value, Nothing, DT.Rows(0)("FaEnArConfig"))
                    If FaEnArConfig IsNot Nothing Then
                        ' (b >> n) And 1 isolates bit n as 0 or 1. Negating it gives 0 or -1,
                        ' which converts to False or True. For byte 5 (binary 101): Fa and Ar are
                        ' checked, En is not.
                        CBFa.Checked = -(FaEnArConfig(0) >> 0 And 1)
                        CBEn.Checked = -(FaEnArConfig(0) >> 1 And 1)
                        CBAr.Checked = -(FaEnArConfig(0) >> 2 And 1)
                        If FaEnArConfig.Length > 1 Then
                            CBBespoken.Checked = -(FaEnArConfig(1) >> 0 And 1)
                            CBPhoneStare.Checked = -(FaEnArConfig(1) >> 1 And 1)
                            CBConfirmPage.Checked = -(FaEnArConfig(1) >> 2 And 1)
                            CB_TakeAway.Checked = -(FaEnArConfig(1) >> 3 And 1)
                            CB_Personal.Checked = -(FaEnArConfig(1) >> 4 And 1)
                            CB_SingleGoods.Checked = -(FaEnArConfig(1) >> 5 And 1)
                            CB_Report.Checked = -(FaEnArConfig(1) >> 6 And 1)
                        End If

                    End If

                End If
            End If

        Catch ex As Exception
            ShowErrorMessage(ex, True)
        End Try

    End Sub
    Private Sub CBDetailAccount_Click(sender As ComboBox, e As EventArgs) Handles CBDetailAccount.Click
        ' Closes any earlier state of the chooser form, then opens it limited to active entries.
        ChooseDetailAccountNew.Close()
        ChooseDetailAccountNew.OnlyActive = True
        ChooseDetailAccountNew.IDType = False
        If ChooseDetailAccountNew.ShowDialog() = DialogResult.OK Then
            ' A chosen ID of 0 maps to DBNull, which selects the "..." placeholder row instead of
            ' a missing value.
            sender.SelectedValue = IIf(ChooseDetailAccountNew.DetailAccountID = 0, DBNull.Value, ChooseDetailAccountNew.DetailAccountID)
        End If
    End Sub
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' Removing spaces rejects names made only of blanks. Validation stops at the first failed
        ' check.
        If InstanceNameTxt.Text.Replace(" ", "") = "" Then
            MsgBox("لەسەر کۆمپیوتەری خۆتدا ناو دابنێ، وەک ناو پێکهاتەکەش بەکاردێت", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.GarageName)
            Exit Sub
        End If
        If PCNameTxt.Text.Replace(" ", "") = "" Then
            MsgBox("لە سیستەمی ویندۆز ناوی کۆمپیوتەرەکەت لە بەشی ناساندن بنووسە", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.GarageName)
            Exit Sub
        End If
        ' An empty IP is allowed. Otherwise it must split into exactly four dot-separated parts
        ' that each pass MainSetting._IsIPv4Part. For example, "192.168.1" has three parts and is
        ' rejected.
        Select Case IPTxt.Text
            Case ""
            Case Else
                If Not (IPTxt.Text.Split(".").Length = 4 And Array.TrueForAll(IPTxt.Text.Split("."), AddressOf MainSetting._IsIPv4Part)) Then
                    MsgBox("ناونیشانی کۆمپیوتەرەکەت بە تەواوی دروست بکە", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.GarageName)
                    Exit Sub
                End If
        End Select

        ' Looks for another kiosk with the same instance name, doubling single quotes inside the
        ' literal. In add mode, KioskID 0 excludes nothing, so any match blocks the save.
        Dim DT As DataTable = SQLExec("SELECT KioskID FROM Kiosk WHERE InstanceName='" & InstanceNameTxt.Text.Replace("'", "''") & "' AND NOT KioskID=" & KioskID, True, True, True, 30, False, True)
        If DT Is Nothing Then
            MsgBox(BaseDataTable.ErrorMessage, BaseDataTable.ErrorStyle, BaseDataTable.Alert)
            Exit Sub
        End If
        If DT.Rows.Count > 0 Then
            MsgBox("ناوی پێکهاتەکە دووبارە کراوەتەوە، تکایە جارێکی تر هەوڵ بدەوە", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.GarageName)
            Exit Sub
        End If
        ' RemoteID fields may be empty or numeric. Empty becomes 0 when the kiosk object is built
        ' below.
        If Txt_RemoteID.Text <> "" AndAlso Not IsNumeric(Txt_RemoteID.Text) Then
            MsgBox("تکایە ئایدی ناساندنەوەکە بە ژمارە تۆمار بکە", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.GarageName)
            Exit Sub
        End If
        If Txt_RemoteID2.Text <> "" AndAlso Not IsNumeric(Txt_RemoteID2.Text) Then
            MsgBox("تکایە ئایدی ناساندنەوەکە بە ژمارە تۆمار بکە", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.GarageName)
            Exit Sub
        End If
        ' A two-byte array (indices 0 and 1). Each checked box adds its bit weight, mirroring the
        ' unpacking in Load. For example, Fa plus Ar gives byte 0 = 1 + 4 = 5. Byte 1 uses bits
        ' 0–6, so its largest value is 127.
        Dim FaEnArConfig(1) As Byte
        FaEnArConfig(0) += -CBFa.Checked * 2 ^ 0
        FaEnArConfig(0) += -CBEn.Checked * 2 ^ 1
        FaEnArConfig(0) += -CBAr.Checked * 2 ^ 2
        FaEnArConfig(1) += -CBBespoken.Checked * 2 ^ 0
        FaEnArConfig(1) += -CBPhoneStare.Checked * 2 ^ 1
        FaEnArConfig(1) += -CBConfirmPage.Checked * 2 ^ 2
        FaEnArConfig(1) += -CB_TakeAway.Checked * 2 ^ 3
        FaEnArConfig(1) += -CB_Personal.Checked * 2 ^ 4
        FaEnArConfig(1) += -CB_SingleGoods.Checked * 2 ^ 5
        FaEnArConfig(1) += -CB_Report.Checked * 2 ^ 6
        ' Unselected combos (DBNull placeholder or no value at all) are stored as 0 rather than
        ' null.
        Dim NewKiosk As New BaseDataTable.Kiosk With {
            .KioskID = KioskID,
            .InstanceName = InstanceNameTxt.Text,
            .RemoteID = If(Txt_RemoteID.Text = "", 0, Txt_RemoteID.Text),
            .RemoteID2 = If(Txt_RemoteID2.Text = "", 0, Txt_RemoteID2.Text),
            .KioskName = PCNameTxt.Text,
            .PlaceName = PlaceTxt.Text,
            .IsActive = CBActive.Checked,
            .FaEnArConfig = FaEnArConfig,
            .IPAddress = IPTxt.Text,
            .IP_PosServer = Txt_IPPOS.Text,
            .IPPrinter = Txt_IPPrinter.Text,
            .KioskAppVersion = Txt_KioskAppVersion.Text,
            .StoreID = If(CBStoreID.SelectedValue IsNot DBNull.Value AndAlso CBStoreID.SelectedValue IsNot Nothing, CBStoreID.SelectedValue, 0),
            .AccountID = If(CBAccountID.SelectedValue IsNot DBNull.Value AndAlso CBAccountID.SelectedValue IsNot Nothing, CBAccountID.SelectedValue, 0),
            .DetailAccountID = If(CBDetailAccount.SelectedValue IsNot DBNull.Value AndAlso CBDetailAccount.SelectedValue IsNot Nothing, CBDetailAccount.SelectedValue, 0)
        }
        ' DialogResult OK is set only when the save succeeds, so the caller can tell a save from a
        ' cancel.
        If BaseDataTable.SaveSetIntegrity(NewKiosk) Then
            MsgBox("بە سەرکەوتوویی پاشەکەوت کرا", vbMsgBoxRight + vbMsgBoxRtlReading, GlobalSetting.SaveSuccess)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(BaseDataTable.ErrorMessage, BaseDataTable.ErrorStyle, BaseDataTable.Alert)
        End If
    End Sub

    ''' <summary>
    ''' The computer-name and IP fields hide the on-screen keyboard.
    ''' </summary>
    Private Sub Txt_VirtualKeyboard_GotFocus(sender As Object, e As EventArgs) Handles PCNameTxt.GotFocus, IPTxt.GotFocus
        GlobalProgram.HideVKeyBoard()
    End Sub
    ''' <summary>
    ''' The instance-name and place fields bring the on-screen keyboard back.
    ''' </summary>
    Private Sub Txt_VirtualKeyboard_GotFocus2(sender As Object, e As EventArgs) Handles InstanceNameTxt.GotFocus, PlaceTxt.GotFocus
        GlobalProgram.ShowVKeyBoard()
    End Sub
    Private Sub VirtualKeyBoardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Starts the Windows on-screen keyboard on demand, separately from the GlobalProgram
        ' keyboard helpers.
        Dim VirtualKeyBoard = Process.Start("C:\Windows\system32\osk.exe")
    End Sub
End Class
End Namespace
