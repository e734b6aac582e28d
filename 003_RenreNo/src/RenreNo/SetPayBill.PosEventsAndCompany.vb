' Drives the bill-payment form's card-terminal flow and its company and saloon pickers. The
' terminal raises WaiteforAck before OnDone: WaiteforAck records the card payment, saves the bill
' through GetOption.InsertPaybillSendToPanel, acknowledges the terminal and sets
' GetOption.SetPaybill.SaveOK. OnDone then sees that flag and clears it instead of recording the
' payment a second time. With ComplexPay set, results go to ComplexPayment.PayCard_Done; otherwise
' the form closes through DialogResult. Choosing a saloon rebuilds the delivery-type list bound to
' CBPagerNumber, and choosing a company toggles the PayCredit button.
Imports System.Drawing.Printing
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports RenreNo.PayMeDataService
Imports RenreNo.WSSaveToCustomerPanel
Imports CalraRel.POS
Imports LanviRa.LanviRa
Imports SergeUtils
Imports Payment = RenreNo.PayMeDataService.Payment

Namespace RenreNo
Partial Public Class SetPayBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Outcome of the last terminal transaction: 0 after success, -2 after failure.
    ''' </summary>
    Dim _POSResponse As Integer
    ''' <summary>
    ''' Terminal's failure text, kept after being shown to the user.
    ''' </summary>
    Dim _POSResoanseStr As String

    ''' <summary>
    ''' One-shot start-up tick: it sets focus, clears an unset company selection and then disables
    ''' itself, so it runs once per enabling.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If DiscountTxt.Visible = True Then
            DiscountTxt.Focus()
        Else
            CBPagerNumber.Focus()
        End If
        If CBCompany.Visible Then
            ' With no company chosen, the combo is reset to its first item and its text is blanked
            ' so nothing appears selected.
            If CompanyID = 0 Then

                CBCompany.SelectedIndex = 0
                CBCompany.SelectedText = ""
                CBCompany.Text = ""

                PayCredit.Text = Translate.Text(TrSetPayBillBntBuyWithCustomerCredit)
            End If
        End If
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Final terminal result. Codes 0 and 108 both count as success; any other code is a failure.
    ''' </summary>
    Private Sub thePos_OnDone(PosObj As CalraRel.POS.POS.POSResponseData) Handles thePos.OnDone
        Try
            POSBusy = False

            If PosObj.ResponseCode = 0 Or PosObj.ResponseCode = 108 Then

                _POSResponse = 0
                ' SaveOK is set by thePos_WaiteforAck after it has already recorded the payment,
                ' so here it only suppresses a duplicate and is reset for the next transaction.
                If ComplexPay Then
                    If GetOption.SetPaybill.SaveOK Then
                        GetOption.SetPaybill.SaveOK = False
                    Else

                        ComplexPayment.PayCard_Done(PosObj.RRN, True, PosObj.Amount)
                    End If
                Else
                    ' Only adds the card payment when WaiteforAck has not already done so. The
                    ' dialog closes with OK either way.
                    If Not GetOption.SetPaybill.SaveOK Then
                        Dim _PayBill As Payment
                        _PayBill = New Payment
                        _PayBill.AccountID = ValtetecSession.User.AccUserID
                        _PayBill.PayBillTypeID = PayBillType.Card
                        _PayBill.Amount = PosObj.Amount

                        _PayBill.RRN = PosObj.RRN

                        _Payment.Add(_PayBill)
                    End If


                    DialogResult = Windows.Forms.DialogResult.OK
                End If

            Else

                ' On failure of a customer-credit bill, the pending bill is marked with status 2
                ' and the shared GetOption.SetPaybill is dropped to Nothing.
                If GetOption.SetPaybill.CusCredit Then
                    Dim _Notify As Object = ValtetecSession.ShowNotification("" & GetOption.SetPaybill.PayBillLocalID.ToString() & "", False, True, True, 30, False, True)
                    GetOption.SetPaybill.StatusID = 2
                    GetOption.SetPaybill = Nothing
                End If
                _POSResponse = -2
                _POSResoanseStr = PosObj.ResponseFa
                MsgBox(_POSResoanseStr, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Messages.Titles(101))

                ' In complex payment the failure is reported back with False; a plain payment
                ' cancels the form.
                If ComplexPay Then

                    ComplexPayment.PayCard_Done(PosObj.RRN, False, PosObj.Amount)
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            End If
        Catch ex As Exception
            ValtetecSession.LogException(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the customer-credit button once a real company is picked. The Integer check skips the
    ''' moments during binding when SelectedValue is not yet a bound ID.
    ''' </summary>
    Private Sub CBCompany_Selected_Changed(sender As ComboBox, e As EventArgs) Handles CBCompany.SelectedIndexChanged
        If GetOption.Settings.FactorMode = False Then
            If sender.Text <> "" AndAlso TypeOf sender.SelectedValue Is Integer Then
                PayCredit.Text = Translate.Text(TrSetPayBillLblCustomerCredit)
                PayCredit.Visible = True

            Else
                ' The button is hidden only for users without credit rights; users with CanCredit
                ' keep it visible even with no company.
                If Not ValtetecSession.User.CanCredit = True Then
                    PayCredit.Visible = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the SelectedIndexChanged handler, rerun when the combo is validated, so typed
    ''' text that leaves the combo is handled too.
    ''' </summary>
    Private Sub CBCompany_Selected_Changed_1(sender As ComboBox, e As EventArgs) Handles CBCompany.Validating
        If GetOption.Settings.FactorMode = False Then
            If sender.Text <> "" AndAlso TypeOf sender.SelectedValue Is Integer Then
                PayCredit.Text = Translate.Text(TrSetPayBillLblCustomerCredit)
                PayCredit.Visible = True

            Else
                If Not ValtetecSession.User.CanCredit = True Then
                    PayCredit.Visible = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Works out the saloon ID from SelectedValue and rebuilds the delivery list for it. A bound ID
    ''' is used directly; a DataRowView (seen before ValueMember takes effect) supplies column 1;
    ''' anything else falls back to saloon 0.
    ''' </summary>
    Private Sub CBCompany_Selected_Changed_2(sender As ComboBox, e As EventArgs) Handles CBSaloon.SelectedIndexChanged
        If sender.SelectedValue IsNot Nothing AndAlso TypeOf sender.SelectedValue Is Integer Then


            FillPDeliveryTypeInfo(CInt(sender.SelectedValue))
        Else
            If sender.SelectedValue IsNot Nothing AndAlso TypeOf sender.SelectedValue Is DataRowView Then


                FillPDeliveryTypeInfo(CInt(sender.SelectedValue(1)))
            Else
                FillPDeliveryTypeInfo(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a two-column table (name, ID) of delivery types for one saloon and binds it to
    ''' CBPagerNumber. The column names come from Translate.Text, so DisplayMember and ValueMember
    ''' must use the same keys.
    ''' </summary>
    Private Sub FillPDeliveryTypeInfo(ByVal SaloonIdIn As Integer)
        Try
            Dim _DataTAblePager As DataTable
            _DataTAblePager = New DataTable
            _DataTAblePager.Columns.Add(Translate.Text(TrAddSaleBtnAddCourierHdr))
            _DataTAblePager.Columns.Add(Translate.Text(TrGetAllItemsListClmItemId), System.Type.GetType(Translate.Text(TrTransactionIdText)))

            If ValtetecSession.DeliveryType IsNot Nothing Then
                ' The entry with DeliveryTypeID 2 is always placed first, whatever its saloon or
                ' Visible flag.
                Dim _Index As Integer = ValtetecSession.DeliveryType.ToList.FindIndex(Function(x) x.DeliveryTypeID = 2)
                Dim NewRow As DataRow
                If _Index > -1 Then

                    NewRow = _DataTAblePager.NewRow()
                    NewRow.Item(Translate.Text(TrAddSaleBtnAddCourierHdr)) = ValtetecSession.DeliveryType(_Index).Name
                    NewRow.Item(Translate.Text(TrGetAllItemsListClmItemId)) = ValtetecSession.DeliveryType(_Index).ID
                    _DataTAblePager.Rows.Add(NewRow)
                End If
                ' The loop adds the remaining entries only when they are visible and belong to the
                ' requested saloon. It skips DeliveryTypeID 2 so that entry is not listed twice.
                ' With no DeliveryType array the table stays empty.
                For I As Integer = 0 To ValtetecSession.DeliveryType.Length - 1
                    If ValtetecSession.DeliveryType(I).Visible And ValtetecSession.DeliveryType(I).DeliveryTypeID <> 2 And ValtetecSession.DeliveryType(I).SaloonID = SaloonIdIn Then


                        Dim NewItemRow As DataRow = _DataTAblePager.NewRow()
                        NewItemRow.Item(Translate.Text(TrAddSaleBtnAddCourierHdr)) = ValtetecSession.DeliveryType(I).Name
                        NewItemRow.Item(Translate.Text(TrGetAllItemsListClmItemId)) = ValtetecSession.DeliveryType(I).ID
                        _DataTAblePager.Rows.Add(NewItemRow)


                    End If
                Next

            End If

            CBPagerNumber.DataSource = _DataTAblePager


            CBPagerNumber.DisplayMember = Translate.Text(TrAddSaleBtnAddCourierHdr)
            CBPagerNumber.ValueMember = Translate.Text(TrGetAllItemsListClmItemId)
            ' Leaves the rebuilt list with no selection and empty text, so the user has to choose
            ' again.
            CBPagerNumber.SelectedValue = DBNull.Value
            CBPagerNumber.Text = ""
        Catch ex As Exception
            ValtetecSession.LogException(ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Called while the terminal waits for acknowledgement. The payment is recorded and the bill
    ''' saved first; the ack is sent only after that, at the end.
    ''' </summary>
    Private Sub thePos_WaiteforAck(POSResData As CalraRel.POS.POS.POSResponseData) Handles thePos.WaiteforAck
        If ComplexPay Then

            ComplexPayment.PayCard_Done(POSResData.RRN, True, POSResData.Amount)
        Else
            Dim _PayBill As Payment
            _PayBill = New Payment
            _PayBill.AccountID = ValtetecSession.User.AccUserID
            _PayBill.PayBillTypeID = PayBillType.Card
            _PayBill.Amount = POSResData.Amount

            _PayBill.RRN = POSResData.RRN

            _Payment.Add(_PayBill)
            ' Copies the form's current values into the shared GetOption.SetPaybill before it is
            ' saved.
            GetOption.SetPaybill.Payment = _Payment.ToArray
            GetOption.SetPaybill.SaloonID = SaloonID
            GetOption.SetPaybill.DeliveryTypeID = DeliveryTypeID
            GetOption.SetPaybill.PagerNumber = PagerNumber
            If GetOption.SetPaybill.CourierCost <> CourierCost Then
                GetOption.SetPaybill.CourierCost = CourierCost
                ' A changed courier cost on a bill that already has a PayBillID is flagged for
                ' update, unless InsertCourierCost is set.
                If GetOption.SetPaybill.PayBillID <> 0 And Not GetOption.SetPaybill.InsertCourierCost Then
                    GetOption.SetPaybill.UpdateBill_CourierSendToPanel = True
                End If
            End If
            GetOption.SetPaybill.MelliCode = MelliCode
            GetOption.SetPaybill.Mobile = Mobile
            GetOption.SetPaybill.CompanyID = CompanyID

            If CBCompany.Items.Count > 0 Then
                GetOption.SetPaybill.CompanyNameBName = CBCompany.Text
            End If

            ' Order-again mode is chosen by settings. With CheckDeviceInAction alone the user is
            ' asked. With UseInnerItemAction as well it is forced on. Without CheckDeviceInAction
            ' the bill is saved once as a whole.
            Dim _OrderAgain As Boolean = False

            If GetOption.Settings.CheckDeviceInAction And Not GetOption.Settings.UseInnerItemAction Then

                Select Case MsgBox(Translate.Text(TrSetPayBillMsgBoxDoYouOrderAgain), MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Translate.Text(TrAgainOrder))

                    Case vbYes
                        _OrderAgain = True
                End Select
            Else
                If GetOption.Settings.CheckDeviceInAction And GetOption.Settings.UseInnerItemAction Then
                    _OrderAgain = True

                End If
            End If
            If _OrderAgain Then

                For Each _Item As SetPayBillItem In GetOption.SetPaybill.ListSetPayBillItem

                    ' The loop bound is read once at loop start, so an item with ItemCount 3 makes
                    ' three saves, each carrying a one-item list with count 1.
                    For I As Decimal = 0 To _Item.ItemCount - 1

                        Dim _NewItem As SetPayBillItem = _Item
                        _NewItem.ItemCount = 1
                        Dim _SetPayBillItem As New List(Of SetPayBillItem)

                        _SetPayBillItem.Add(_NewItem)


                        ' For customer credit, PayBillID 0 and a Nothing local ID make every save
                        ' a new bill rather than an update of the previous one.
                        If GetOption.SetPaybill.CusCredit Then

                            GetOption.SetPaybill.PayBillID = 0

                            GetOption.SetPaybill.PayBillLocalID = Nothing
                        End If
                        GetOption.InsertPaybillSendToPanel(GetOption.SetPaybill.PayBillLocalID, CInt(GetOption.SetPaybill.PayBillID), GetOption.SetPaybill.Payment, GetOption.SetPaybill.TotalAmount, GetOption.SetPaybill.DisAmount, GetOption.SetPaybill.VatAmount, GetOption.SetPaybill.DiscountCode, GetOption.SetPaybill.Mobile, GetOption.SetPaybill.Comment, GetOption.SetPaybill.DeliveryTypeID, GetOption.SetPaybill.CustomerName, GetOption.SetPaybill.Address, GetOption.SetPaybill.SaloonID, False, GetOption.SetPaybill.ShiftID, GetOption.SetPaybill.PagerNumber, False, GetOption.SetPaybill.UpdateBill_CourierSendToPanel, GetOption.SetPaybill.MelliCode, CInt(GetOption.SetPaybill.CourierCost), GetOption.SetPaybill.CompanyID, GetOption.SetPaybill.CompanyCode, _PreparationPrint, True, False, GetOption.SetPaybill.PayOrderID, _SetPayBillItem, GetOption.SetPaybill.CusCredit, GetOption.SetPaybill.CusCreditAmount, GetOption.SetPaybill.PaymentRRN, GetOption.SetPaybill.Note)

                    Next
                Next
            Else

                GetOption.InsertPaybillSendToPanel(GetOption.SetPaybill.PayBillLocalID, CInt(GetOption.SetPaybill.PayBillID), GetOption.SetPaybill.Payment, GetOption.SetPaybill.TotalAmount, GetOption.SetPaybill.DisAmount, GetOption.SetPaybill.VatAmount, GetOption.SetPaybill.DiscountCode, GetOption.SetPaybill.Mobile, GetOption.SetPaybill.Comment, GetOption.SetPaybill.DeliveryTypeID, GetOption.SetPaybill.CustomerName, GetOption.SetPaybill.Address, GetOption.SetPaybill.SaloonID, False, GetOption.SetPaybill.ShiftID, GetOption.SetPaybill.PagerNumber, False, GetOption.SetPaybill.UpdateBill_CourierSendToPanel, GetOption.SetPaybill.MelliCode, CInt(GetOption.SetPaybill.CourierCost), GetOption.SetPaybill.CompanyID, GetOption.SetPaybill.CompanyCode, _PreparationPrint, True, False, GetOption.SetPaybill.PayOrderID, GetOption.SetPaybill.ListSetPayBillItem, GetOption.SetPaybill.CusCredit, GetOption.SetPaybill.CusCreditAmount, GetOption.SetPaybill.PaymentRRN, GetOption.SetPaybill.Note)

            End If
        End If
        ' The terminal is acknowledged on both paths. An empty LastCommand is passed as Nothing.
        thePos.Set_Ack_Nack(True, If(ValtetecSession.LastCommand = "", Nothing, ValtetecSession.LastCommand))
        ' Marks the bill as saved so the following thePos_OnDone does not record this payment
        ' again.
        GetOption.SetPaybill.SaveOK = True

    End Sub
End Class
End Namespace
