' Handles every save button on the settings form through one click handler that reads the clicked
' button's Name and runs the matching branch. Most branches follow one of two patterns: copy
' control values into the shared StoreSetting, MySetting, PrintSetting or MessageSetting objects
' and then call SaveSettings, or check each row of a grid and then hand its DataSource to
' SaveDataGrid with the SELECT that defines the table. Grid branches stop at the first invalid row
' before any write, so the order is always validation first, then save, then reload. After a
' successful grid save, most branches reload the table and rebind it, and some also call a related
' list refresh. Every branch ends by clearing CreateAccess, unless it exits early or throws.
Imports LanviRa.Printing
Imports TaxCollectData
Imports CalraRel.POSDataSetTableAdapters
Imports SergeUtils.EasyCompressor
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports ValtetecEndClient
Imports LanviRa
Imports System.Drawing.Drawing2D
Imports CalraRel
Imports System.Runtime.Serialization.Formatters.Binary
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports OnBarcode.Barcode

Namespace RenreNo
Partial Public Class MainSetting
    Inherits Form

    ''' <summary>
    ''' Each branch compares sender.Name with a save button's Name, so one handler can be wired to
    ''' all of them. A sender whose name matches no button runs no branch and only clears
    ''' CreateAccess. Any exception from a helper, a conversion or the database lands in the single
    ''' Catch at the end.
    ''' </summary>
    Private Sub ButtonClick(ByVal sender As Button, ByVal e As EventArgs)
        Try
            ' Two buttons share the store-settings path. The operator is the non-short-circuit Or,
            ' so both Name comparisons are always evaluated, which has no side effects here.
            If sender.Name = SaveStore.Name Or sender.Name = Butt_SaveMsg.Name Then
                ' A negative tax value only shows a warning; execution carries on and the value is
                ' still copied into StoreSetting.Tax below.
                If NUDTax.Value < 0 Then
                    MsgBox(AllStrings.TaxCantZero, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
                ' The store fields are copied from the controls first, so SaveSettings further
                ' down persists what is currently on screen.
                StoreSetting.LogoPic = LogoPic.Image
                StoreSetting.PBLogo = PB_SecondLogo.Image
                StoreSetting.Text_FA = StoreNameTxt.Text
                StoreSetting.Text_En = StoreName_EnTxt.Text
                StoreSetting.MealTime = AddedTimeVal.Value
                StoreSetting.Tax = NUDTax.Value
                StoreSetting.FishMessage = Txt_FishMessage.Text
                StoreSetting.FishKioskMessage = Txt_KioskFishMessage.Text
                StoreSetting.CourierFishMessage = Txt_CourierFishMessage.Text
                StoreSetting.KioskDisplayMessage = Txt_KioskDisplayMessage.Text
                StoreSetting.FishKioskMessage_En = Txt_KioskFishMessage_En.Text
                StoreSetting.FishMessage_En = Txt_FishMessage_En.Text
                ' When the discount checkbox is off, both discount percentages are stored as 0
                ' rather than the values still sitting in the spinners. For example, with
                ' DisPerTotal at 10 and the box unchecked, DiscPer becomes 0.
                StoreSetting.DiscPer = If(CBDiscount.Checked, DisPerTotal.Value, 0)
                StoreSetting.DiscPerKiosk = If(CBDiscount.Checked, DisPerKiosk.Value, 0)
                ' The four ledger IDs come from SelectedValue, so they depend on each combo's
                ' ValueMember binding. With no selection they are Nothing.
                StoreSetting.SalesTax = CBTax_P.SelectedValue
                StoreSetting.LedgerIDTax = CBLedgerTax.SelectedValue
                StoreSetting.LedgerIDSales = CBAccount.SelectedValue
                StoreSetting.LedgerIDStore = CBStore.SelectedValue
                StoreSetting.LedgerIDCash = CBCash.SelectedValue
                MySetting.Courier = CBCourier.Checked
                MySetting.Discount = CBDiscount.Checked
                MySetting.Pager = CBPager.Checked
                MySetting.Bespoken = CBBespokenActive.Checked
                MySetting.CashPrint = CBCashPrint.Checked
                MySetting.CashPrintNetOrder = CBCashPrintNetOrder.Checked
                MySetting.ColorGoodType = CBColorGoodType.Checked
                MySetting.GoodID = CBGoodIDShow.Checked
                MySetting.SeperationKioskPrint = CBSeperationKioskPrint.Checked
                MySetting.OficialPrint = CBOficialPrint.Checked
                MySetting.RePrint = CBRePrint.Checked
                MySetting.Zero = CBZero.Checked
                MySetting.Rest = CBRest.Checked
                MySetting.InstancePrintForCourier = CBInstancePrintForCourier.Checked
                MySetting.InstancePrintForKiosk = CBInstancePrintForKiosk.Checked
                MySetting.InstancePrintForKioskCash = CBInstancePrintForKioskCash.Checked
                MySetting.InstancePrintForTablet = CBInstancePrintForTablet.Checked
                MySetting.AddedValue = CBAddedValue.Checked
                ' DetachMode takes the state of the detach radio button. The total-mode radio is
                ' its counterpart and is only shown or hidden here.
                MySetting.DetachMode = RBDetachMode.Checked
                MySetting.RefreshOrders = CBRefreshOrders.Checked
                MySetting.NetActive = CBNetActive.Checked
                MySetting.AccountingOrder = CBAccountingOrder.Checked
                MySetting.AccountingFacture = CBAccountingFacture.Checked
                MySetting.SendCourierSMSAutomatically = CBSendCourierSMSAutomatically.Checked
                MySetting.SendBuySMSAutomatically = CBSendBuySMSAutomatically.Checked
                MySetting.PreparationPrintForCourier = CBPreparationPrintForCourier.Checked
                MySetting.PrintForCourier = CBPrintForCourier.Checked
                MySetting.PrintForEditedOrder = CB_PrintForEditedOrder.Checked
                MySetting.PrintForCancelOrder = CB_PrintForCancelOrder.Checked
                MySetting.UpdateDelivery = CBUpdateDelivery.Checked
                MySetting.FontFit = CBFontFit.Checked
                MySetting.ShowPrintVal = CBShowPrintVal.Checked
                MySetting.ShowReady = CBShowReady.Checked
                MySetting.ShowDeliveryVal = CBShowDeliveryVal.Checked
                MySetting.ShowNotification = CBShowNotification.Checked
                MySetting.ShowGuestNumber = CBShowGuestNumber.Checked
                MySetting.BarcodeforReadyDelivery = CBBarcodeforReadyDelivery.Checked
                MySetting.NotifyTabletOrder = CBNotifyTabletOrder.Checked
                MySetting.NotifyKioskOrder = CBNotifyKioskOrder.Checked
                MySetting.NotifyNetOrder = CBNotifyNetOrder.Checked
                MySetting.PrintAfterConfirmDastiOrder = CBPrintAfterConfirmDastiOrder.Checked
                MySetting.Cal_Butt = CB_Cal_Butt.Checked
                MySetting.Key_Butt = CB_Key_Butt.Checked
                MySetting.OrderInfo = CB_OrderInfo.Checked
                MySetting.AboutValtetec = CB_AboutValtetec.Checked
                ' The form's visibility is refreshed straight from the new flags. Tax controls are
                ' shown only when AddedValue is on, and the discount labels and spinners only when
                ' Discount is on.
                RBDetachMode.Visible = MySetting.AddedValue
                RBTotalMode.Visible = MySetting.AddedValue
                NUDTax.Visible = MySetting.AddedValue
                Label29.Visible = MySetting.AddedValue
                Label30.Visible = MySetting.Discount
                Label31.Visible = MySetting.Discount
                Label28.Visible = MySetting.Discount
                Label32.Visible = MySetting.Discount
                DisPerTotal.Visible = MySetting.Discount
                DisPerKiosk.Visible = MySetting.Discount
                ' In detach mode the tax is forced to 0 in both the control and StoreSetting. This
                ' overrides the value copied from NUDTax a few lines above, so this step must stay
                ' after that copy.
                If RBDetachMode.Checked Then
                    NUDTax.Value = 0
                    StoreSetting.Tax = 0
                End If
                ' image.jpg is first copied to MiniImage.jpg, then the app settings are updated,
                ' then the original is deleted and the copy is moved back under its old name. A
                ' final delete removes MiniImage.jpg if it is still there, so image.jpg ends up as
                ' the copy taken before UpdateAppSetting.
                CostumFileCopy(My.Application.Info.DirectoryPath & "\image.jpg", My.Application.Info.DirectoryPath & "\MiniImage.jpg")
                ' The two arrays are matched by position: each key at index n gets the value at
                ' index n, so the cash, sales and store ledger IDs go to LedgerID_Cash,
                ' LedgerID_Sales and LedgerID_Store. CStr converts the stored IDs to text.
                UpdateAppSetting(New String() {"LedgerID_Cash", "LedgerID_Sales", "LedgerID_Store"}, New String() {CStr(StoreSetting.LedgerIDCash), CStr(StoreSetting.LedgerIDSales), CStr(StoreSetting.LedgerIDStore)})
                CostumFileDelete(My.Application.Info.DirectoryPath & "\image.jpg")
                CostumFileMove(My.Application.Info.DirectoryPath & "\MiniImage.jpg", My.Application.Info.DirectoryPath & "\image.jpg")
                CostumFileDelete(My.Application.Info.DirectoryPath & "\MiniImage.jpg")
                ' saveresult holds the SaveSettings outcome so it can be combined with the
                ' start-number insert result when picking the final message.
                Dim saveresult As Boolean
                If SaveSettings() Then
                    saveresult = True
                Else
                    saveresult = False
                    ' On failure, CostumMessageBox is shown on its own first. It is presumably
                    ' filled by SaveSettings, and the combined message comes afterwards.
                    MsgBox(CostumMessageBox)
                End If
                ' The delivery-types grid is saved whenever this branch runs. Its Boolean result
                ' is not used in the message choice below.
                SaveDataGrid(DGV_DeliveryTypes.DataSource, "Select * From DeliveryType", False, Nothing)
                ' The store's start order number is replaced by a delete followed by an insert,
                ' scoped by StoreID. The delete's result is not checked, so only the insert
                ' decides the outcome.
                Dim QueryUpdate = "Delete From StartOrderNumber Where StoreID = " & StoreID
                ExecuteSqlForDataTable(QueryUpdate, False, True, True, 30, False, True)
                QueryUpdate = "Insert Into StartOrderNumber (StartNumber, StoreID) Values (" & StartOrderNumberVal.Value & "," & StoreID & ")"
                ' Four outcomes: insert ok and settings ok shows success; insert ok and settings
                ' failed shows SettingNotSaved; insert failed and settings ok shows
                ' StartOrderNumberNotSaved; both failed shows SaveSettingUnSusseccfully.
                If ExecuteSqlForDataTable(QueryUpdate, False, True, True, 30, False, True) Then
                    If saveresult Then
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Else
                        MsgBox(AllStrings.SettingNotSaved, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    End If
                ElseIf saveresult Then
                    MsgBox(AllStrings.StartOrderNumberNotSaved, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                Else
                    MsgBox(AllStrings.SaveSettingUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SavePrinter.Name Then
                ' Each real printer row is checked before anything is written. The grid's trailing
                ' new-row placeholder is skipped, and the first invalid row shows its message and
                ' leaves the handler.
                For Each Row As DataGridViewRow In DGVPrinter.Rows
                    If Row.IsNewRow Then Continue For
                    ' The location-station cell is checked for Nothing, for DBNull, and for text
                    ' that becomes empty once every ChrW(2217) character is removed. A value made
                    ' only of those characters counts as missing.
                    If Row.Cells("Printer_LocationStationValue").Value Is Nothing OrElse Row.Cells("Printer_LocationStationValue").Value Is DBNull.Value OrElse Row.Cells("Printer_LocationStationValue").Value.ToString().Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.Printer_LocationStationMustEnter, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    ElseIf Row.Cells("Printer_Name").Value Is DBNull.Value Then
                        MsgBox(AllStrings.Printer_NameCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    ElseIf (Row.Cells("Printer_Path").Value Is DBNull.Value OrElse (Row.Cells("Printer_Path").Value.ToString.Replace(ChrW(2217), "")) = "") Then
                        MsgBox(AllStrings.Printer_PathCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                Next
                ' SaveDataGrid receives the grid's bound source and the SELECT for the Printer
                ' table. UseSoftPrint(True, True) is called only after a successful save.
                If SaveDataGrid(DGVPrinter.DataSource, "Select * From Printer", False, Nothing) Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    UseSoftPrint(True, True)
                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                End If
            ElseIf sender.Name = SaveUserManager.Name Then
                ' The user grid is only saved when LoginValidation returns True. Otherwise the
                ' branch does nothing and shows no message of its own.
                If LoginValidation() Then
                    For Each Row As DataGridViewRow In DGVUserManager.Rows
                        If Row.IsNewRow Then Continue For
                        ' FullName must be non-null and non-empty after stripping ChrW(2217).
                        ' Access only has to be non-DBNull.
                        If Row.Cells("FullName").Value Is DBNull.Value OrElse Row.Cells("FullName").Value.ToString.Replace(ChrW(2217), "") = "" Then
                            MsgBox(AllStrings.User_NameCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                            Exit Sub
                        ElseIf Row.Cells("Access").Value Is DBNull.Value Then
                            MsgBox(AllStrings.User_AccessCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                            Exit Sub
                        End If
                    Next
                    If SaveDataGrid(DGVUserManager.DataSource, "Select * From Access", False, Nothing) Then
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                        ' After a successful save, the Access table is read again and rebound, so
                        ' the grid shows the stored rows instead of the edited in-memory ones.
                        Dim MyDTAccess As DataTable = ExecuteSqlForDataTable("Select * From Access", True, True, True, 30, False, True)
                        DGVUserManager.DataSource = MyDTAccess
                    Else
                        MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    End If
                End If
            ElseIf sender.Name = SaveSMS.Name Then
                ' The SMS fields are copied into StoreSetting.MessageSetting and then persisted
                ' with the same SaveSettings call the other setting branches use.
                StoreSetting.MessageSetting.LineType = NUDLineType.Value

                ' An empty line-number box falls back to "3000". Any other text is stored exactly
                ' as typed.
                StoreSetting.MessageSetting.LineNumber = If(SMSCode.Text = "", "3000", SMSCode.Text)
                StoreSetting.MessageSetting.Password = SMSPass.Text
                StoreSetting.MessageSetting.Username = SMSUser.Text
                StoreSetting.MessageSetting.TextForSellingText = SMSSellTxt.Text
                StoreSetting.MessageSetting.TextForSellingTextSite = SMSSellWebsiteTxt.Text
                StoreSetting.MessageSetting.TextForReadyOrder = SMSReadyTxt.Text
                StoreSetting.MessageSetting.TextForCourier = SMSCourierTxt.Text
                StoreSetting.MessageSetting.TextForReadyEmpty = SMSTableEmptyTxt.Text
                ' The panel is stored by its index in the combo, not by its value, so reordering
                ' the combo's items changes what a saved index refers to.
                StoreSetting.MessageSetting.SMSPanelIndex = CBSMSPanel.SelectedIndex
                If SaveSettings() Then
                    MsgBox(AllStrings.Save_Susseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                Else
                    MsgBox(AllStrings.SaveSettingUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SaveSaloon.Name Then
                For Each Row As DataGridViewRow In DGVSaloon.Rows
                    If Row.IsNewRow Then Continue For
                    ' The LNLA cell is required only when the SaloonType feature is not active and
                    ' StoreSetting.SaloonTypeRequired is set. In every other case a DBNull there
                    ' is accepted.
                    If Not IsFeatureActive("SaloonType") AndAlso StoreSetting.SaloonTypeRequired AndAlso Row.Cells("LNLA").Value Is DBNull.Value Then
                        MsgBox(AllStrings.RestaurantTypeMustEnter, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                    ' The LNSH cell is always required, using the same DBNull and
                    ' ChrW(2217)-stripped emptiness test.
                    If Row.Cells("LNSH").Value Is DBNull.Value OrElse Row.Cells("LNSH").Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.RestaurantNameMustEnter_A, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                Next
                ' On success the label list is refreshed and LoadCBRule is called, so controls
                ' that depend on the Saloon table are rebuilt from the saved data.
                If SaveDataGrid(DGVSaloon.DataSource, "Select * From Saloon", False, Nothing) Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    UseLabelList(True, True)
                    LoadCBRule()
                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SaveTable.Name Then
                For Each Row As DataGridViewRow In DGVTable.Rows
                    If Row.IsNewRow Then Continue For
                    ' A table row needs a non-empty NameTA after stripping ChrW(2217).
                    If Row.Cells("NameTA").Value Is DBNull.Value OrElse Row.Cells("NameTA").Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.TableCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                Next
                ' The same ordered query is used for the save and for the reload, so the grid
                ' comes back sorted by NameTA. UseSaloonList(True, True) then refreshes the
                ' dependent list.
                If SaveDataGrid(DGVTable.DataSource, "Select * From [Table] Order By NameTA", False, Nothing) Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Dim MyDTTable As DataTable = ExecuteSqlForDataTable("Select * From [Table] Order By NameTA", True, True, True, 30, False, True)
                    DGVTable.DataSource = MyDTTable
                    UseSaloonList(True, True)
                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SaveRollAccess.Name Then
                ' Saving a roll's access list also requires LoginValidation to succeed.
                If LoginValidation() Then
                    Dim AccessForThisRoll As String = ","
                    For Each MyRow As DataGridViewRow In DGVAccess.Rows
                        If MyRow.Cells("IsActive").Value = True Then
                            AccessForThisRoll &= MyRow.Cells("AccessID").Value & ","
                        End If
                    Next
                    AccessForThisRoll = ","
                    ' The list comes from checked second-level nodes of the tree; top-level nodes
                    ' add nothing themselves. Each child's Tag is appended with a trailing comma
                    ' after the initial comma, so checked tags 3 and 7 give ",3,7,". The commas on
                    ' both ends let every ID be matched as ",id,".
                    For Each PNode As TreeNode In TriStateTreeView1.Nodes
                        For Each NodeChild As TreeNode In PNode.Nodes

                            If NodeChild.Checked Then
                                AccessForThisRoll &= NodeChild.Tag & ","
                            End If

                        Next
                    Next

                    ' The list is written to the Roll row whose RollID is the combo's selected
                    ' value. ExecuteSqlForDataTable with these arguments returns a Boolean success
                    ' flag.
                    If Not ExecuteSqlForDataTable("Update Roll Set AccessIDList = '" & AccessForThisRoll & "' Where RollID = " & CBRoll.SelectedValue, False, True, True, 30, False, True) Then

                        MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)

                    Else
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                        ' After saving, the Roll table is reloaded into RollSource and bound both
                        ' to the grid column RollIDCol and to CBRoll, with Name shown and RollID
                        ' as the value.
                        RollSource = ExecuteSqlForDataTable("Select * From Roll", True, True, True, 30, False, True)
                        RollIDCol.DataSource = RollSource
                        RollIDCol.DisplayMember = "Name"
                        RollIDCol.ValueMember = "RollID"

                        With CBRoll
                            .DataSource = RollSource
                            .DisplayMember = "Name"
                            .ValueMember = "RollID"
                        End With
                        ' The access grid and tree are hidden and the roll selection is cleared,
                        ' so another roll has to be picked before its access can be edited again.
                        DGVAccess.Visible = False
                        TriStateTreeView1.Visible = False
                        CBRoll.SelectedItem = Nothing
                    End If
                    ' The current user's authentication is evaluated again, since the saved roll
                    ' may be their own. A roll type of "Optional" grants access without any
                    ' lookup.
                    If CostumAuthenticateUser.RollType = "Optional" Then
                        CostumAuthenticate = True

                    Else
                        ' For other roll types, the user's roll is fetched again from their
                        ' password and login name.
                        Dim MyDtTable = GetRollTable(CostumAuthenticateUser.Password, CostumAuthenticateUser.LoginName)
                        ' A Nothing result together with a non-empty CostumMessageBox clears the
                        ' user's roll and shows the stored message, style and title.
                        If MyDtTable Is Nothing And CostumMessageBox <> "" Then
                            CostumAuthenticateUser.Roll = ""
                            MsgBox(CostumMessageBox, CostumMessageStyle, CostumMessageTittle)
                        Else
                            If MyDtTable.Rows.Count > 0 Then
                                ' With at least one row, the first row's RollID becomes the user's
                                ' roll, or an empty string when it is DBNull.
                                ' AuthenticationRollAccess("RollAccess") then decides
                                ' CostumAuthenticate.
                                CostumAuthenticateUser.Roll = If(MyDtTable.Rows(0).Item("RollID") Is DBNull.Value, "", MyDtTable.Rows(0).Item("RollID"))
                                If AuthenticationRollAccess("RollAccess") Then
                                    CostumAuthenticate = True
                                Else
                                    CostumAuthenticate = False

                                End If
                            Else
                                ' An empty result clears the roll. CostumAuthenticate keeps
                                ' whatever value it had before.
                                CostumAuthenticateUser.Roll = ""
                            End If
                        End If
                    End If
                End If
            ElseIf sender.Name = SaveQuote.Name Then
                For Each Row As DataGridViewRow In DGVQuote.Rows
                    If Row.IsNewRow Then Continue For
                    ' Each quote row must have non-empty TxtAwardType, Message and Plate cells,
                    ' checked in that order. The first missing one decides the message.
                    If Row.Cells("TxtAwardType").Value Is DBNull.Value OrElse Row.Cells("TxtAwardType").Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.AwardCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    ElseIf Row.Cells("Message").Value Is DBNull.Value OrElse Row.Cells("Message").Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.MessageCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    ElseIf Row.Cells("Plate").Value Is DBNull.Value OrElse Row.Cells("Plate").Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.PlateCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                Next
                ' On success the Quote table is reloaded and rebound, and UseQuoteList(True, True)
                ' refreshes the list that depends on it.
                If SaveDataGrid(DGVQuote.DataSource, "Select * From Quote", False, Nothing) Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Dim MyDTTable As DataTable = ExecuteSqlForDataTable("Select * From Quote", True, True, True, 30, False, True)
                    DGVQuote.DataSource = MyDTTable
                    UseQuoteList(True, True)
                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SavePrintSetting.Name Then

                ' Each print checkbox maps onto one PrintSetting flag. CBBespoken feeds
                ' CombinePrint, which is a different flag from MySetting.Bespoken in the store
                ' branch.
                PrintSetting.QR = CBQR.Checked
                PrintSetting.Barcode = CBBarcode.Checked
                PrintSetting.CombinePrint = CBBespoken.Checked
                PrintSetting.ElseGoodTypeShow = CBElseGoodTypeShow.Checked
                PrintSetting.IsLandscape = CBLandscape.Checked
                PrintSetting.TableHeaderShow = CBTableHeader.Checked
                PrintSetting.WaitingTimeShow = CBWaitingTime.Checked
                PrintSetting.CashierNameShow = CBCashierNameShow.Checked
                PrintSetting.PayBillShow = CBPayBillShow.Checked
                PrintSetting.ShowPrinterName = CBShowPrinterName.Checked
                PrintSetting.KioskOrderShow = CBKioskOrderShow.Checked
                PrintSetting.ChildSubtitleShow = CBChildSubtitleShow.Checked
                PrintSetting.PlaceShow = CBPlaceShow.Checked
                PrintSetting.ItemsNumber = CBItemsNumber.Checked
                PrintSetting.TotalNumber = CBTotalNumber.Checked
                PrintSetting.FillRect_BorderRect = CBFillRect_BorderRect.Checked
                PrintSetting.MergePrint = CBMergePrint.Checked
                PrintSetting.WaitingOnes = CBWaitingOnes.Checked
                PrintSetting.GuestNo = CBGuestNo.Checked
                PrintSetting.BarcodeforReadyPlace = CBBarcodeforReadyPlace.Checked
                PrintSetting.ReadyforDelivery = CBReadyforDelivery.Checked
                PrintSetting.NotShowReadyforDeliveryOrderNo = CBNotShowReadyforDeliveryOrderNo.Checked
                PrintSetting.DiffDelivery = CBDiffDelivery.Checked
                PrintSetting.NotPrintDateTime = CBNotPrintDateTime.Checked
                ' The print flags are persisted by the same SaveSettings call, and its Boolean
                ' result picks between the print-specific success message and the shared failure
                ' message.
                If SaveSettings() Then
                    MsgBox(AllStrings.PrintSettingSaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                Else
                    MsgBox(AllStrings.SaveSettingUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If

            ElseIf sender.Name = SaveKiosk.Name Then
                For Each Row As DataGridViewRow In DGVKiosk.Rows
                    If Row.IsNewRow Then Continue For
                    ' RBTablet selects which name column is required. Tablets need Tablet_NameCol
                    ' and kiosks need PC_NameCol, and both need InstanceNameKioskTabletCol.
                    If RBTablet.Checked Then
                        If Row.Cells(Tablet_NameCol.Name).Value Is DBNull.Value OrElse Row.Cells(Tablet_NameCol.Name).Value.ToString.Replace(ChrW(2217), "") = "" Then
                            MsgBox(AllStrings.Tablet_NameCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                            Exit Sub
                        ElseIf Row.Cells(InstanceNameKioskTabletCol.Name).Value Is DBNull.Value OrElse Row.Cells(InstanceNameKioskTabletCol.Name).Value.ToString.Replace(ChrW(2217), "") = "" Then
                            MsgBox(AllStrings.Tablet_InstanceCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                            Exit Sub
                        End If
                    Else
                        If Row.Cells(PC_NameCol.Name).Value Is DBNull.Value OrElse Row.Cells(PC_NameCol.Name).Value.ToString.Replace(ChrW(2217), "") = "" Then
                            MsgBox(AllStrings.Kiosk_NameCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                            Exit Sub
                        ElseIf Row.Cells(InstanceNameKioskTabletCol.Name).Value Is DBNull.Value OrElse Row.Cells(InstanceNameKioskTabletCol.Name).Value.ToString.Replace(ChrW(2217), "") = "" Then
                            MsgBox(AllStrings.Printer_PathCantNull, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                            Exit Sub
                        End If
                    End If
                Next

                ' The same grid is saved against one of two subsets of the Instance table,
                ' filtered by KioskOrTablet. The reload uses the same filter, so only rows of the
                ' chosen kind are written and shown.
                If RBTablet.Checked Then
                    If SaveDataGrid(DGVKiosk.DataSource, "Select * From Instance Where KioskOrTablet = 'Tablet'", False, Nothing) Then
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                        Dim MyDTTable As DataTable = ExecuteSqlForDataTable("Select * From Instance Where KioskOrTablet = 'Tablet'", True, True, True, 30, False, True)
                        DGVKiosk.DataSource = MyDTTable
                    Else
                        MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    End If
                Else
                    If SaveDataGrid(DGVKiosk.DataSource, "Select * From Instance Where KioskOrTablet = 'Kiosk'", False, Nothing) Then
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                        Dim MyDTTable As DataTable = ExecuteSqlForDataTable("Select * From Instance Where KioskOrTablet = 'Kiosk'", True, True, True, 30, False, True)
                        DGVKiosk.DataSource = MyDTTable
                    Else
                        MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    End If
                End If
            ElseIf sender.Name = SaveAwardSetting.Name Then
                ' In discount mode the selected days are packed into one byte. Day i sets bit i
                ' when its button's BackColor differs from the form's BackColor.
                If RBDiscount.Checked Then
                    Dim DayBtn() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
                    Dim CountTemp As Byte
                    For i As Integer = 0 To 6
                        ' 2 ^ i yields a Double that is added to the Byte. Seven bits sum to at
                        ' most 127, so the Byte cannot overflow. For example, with the first and
                        ' third days highlighted, CountTemp = 1 + 4 = 5.
                        If Not DayBtn(i).BackColor = BackColor Then CountTemp += 2 ^ i
                    Next
                    ' The three bytes are the day mask, the start hour and the end hour. CByte
                    ' throws an OverflowException for a spinner value above 255, and the Catch
                    ' below handles it.
                    Dim AllSetting() As Byte = {CountTemp, CByte(InHourVal.Value), CByte(FiHourVal.Value)}

                    ' ErrorCorrectLicence receives the three-byte array, and its Boolean result
                    ' picks the message.
                    If ErrorCorrectLicence(AllSetting) Then
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Else
                        MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    End If
                Else
                    ' Outside discount mode the days become a seven-character string instead. Here
                    ' a day whose BackColor equals the form's BackColor writes "1", the opposite
                    ' test to the bit mask above. With only the first two days highlighted the
                    ' string is "0011111".
                    Dim SaveFUllInformation = ""
                    Dim DayBtn() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
                    For i As Integer = 0 To 6
                        If DayBtn(i).BackColor = BackColor Then
                            SaveFUllInformation &= "1"
                        Else
                            SaveFUllInformation &= "0"
                        End If
                    Next
                    ' The two award amounts are multiplied by 10000 before CInt, so 2.5 becomes
                    ' 25000. The hours and win spacing are passed as plain integers.
                    If AdminManageDiscount(CInt(MaxAwardInDayVal.Value * 10000), CInt(InHourVal.Value), CInt(FiHourVal.Value), SaveFUllInformation, CInt(MaxAwardVal.Value * 10000), CInt(WinSpaceVal.Value)) Then
                        MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Else
                        MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    End If
                End If
            ElseIf sender.Name = SaveGift.Name Then
                For Each Row As DataGridViewRow In DGVGifts.Rows
                    If Row.IsNewRow Then Continue For
                    ' Gift rows need a non-empty topic in TopicColGift. After a successful save
                    ' the Gift table is reloaded and rebound.
                    If Row.Cells(TopicColGift.Name).Value Is DBNull.Value OrElse Row.Cells(TopicColGift.Name).Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.GiftNameMustEnter, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                Next
                If SaveDataGrid(DGVGifts.DataSource, "Select * From Gift", False, Nothing) Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Dim MyDTTable As DataTable = ExecuteSqlForDataTable("Select * From Gift", True, True, True, 30, False, True)
                    DGVGifts.DataSource = MyDTTable
                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SaveGiftPlan.Name Then
                For Each Row As DataGridViewRow In DGVGiftPlan.Rows
                    If Row.IsNewRow Then Continue For
                    ' Gift-plan rows follow the same pattern, with TopicColGiftPlan required and
                    ' the GiftPlan table reloaded on success.
                    If Row.Cells(TopicColGiftPlan.Name).Value Is DBNull.Value OrElse Row.Cells(TopicColGiftPlan.Name).Value.ToString.Replace(ChrW(2217), "") = "" Then
                        MsgBox(AllStrings.GiftPlanNameMustEnter, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                        Exit Sub
                    End If
                Next
                If SaveDataGrid(DGVGiftPlan.DataSource, "Select * From GiftPlan", False, Nothing) Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)
                    Dim MyDTTable As DataTable = ExecuteSqlForDataTable("Select * From GiftPlan", True, True, True, 30, False, True)
                    DGVGiftPlan.DataSource = MyDTTable
                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                End If
            ElseIf sender.Name = SaveMode.Name Then

                ' Both masks are reset to 0 before summing. Without this, each save would add on
                ' top of the previous values.
                StoreSetting.BitNormalMode = 0
                StoreSetting.BitHolidayMode = 0
                For i = 0 To CLNormalMode.Items.Count - 1
                    ' Each checked item i adds 2 ^ i, taken from GetItemCheckState as a CheckState
                    ' value. With items 0 and 2 checked and item 1 unchecked, the mask is 1 + 4 =
                    ' 5.
                    StoreSetting.BitNormalMode += CLNormalMode.GetItemCheckState(i) * 2 ^ i
                Next
                For i = 0 To CLHolidayMode.Items.Count - 1
                    StoreSetting.BitHolidayMode += CLHolidayMode.GetItemCheckState(i) * 2 ^ i
                Next
                If SaveSettings() Then
                    MsgBox(AllStrings.SaveSusseccfully, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Done)

                Else
                    MsgBox(AllStrings.SaveUnSusseccfully, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AllStrings.Attention)
                    ' After the failure notice, CostumMessageBox is shown as a second box with
                    ' whatever text it holds.
                    MsgBox(CostumMessageBox)
                End If
            End If
            ' CreateAccess is cleared after every branch that reaches this point. Branches that
            ' leave through Exit Sub or throw skip it.
            CreateAccess = False
        Catch ex As Exception
            ' The exception's Source is set to "ButtonClick" before it is passed to
            ' ShowExceptionMessage, so the report names this handler whatever call actually
            ' failed.
            ex.Source = "ButtonClick"
            ShowExceptionMessage(ex, True)
        End Try
    End Sub


End Class
End Namespace
