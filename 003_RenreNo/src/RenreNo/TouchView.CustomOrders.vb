' Binds a customer to an order from one of five custom-order buttons, using the comma-separated
' string in the button's Tag to pick one of two paths. In the first path the Tag's third field
' becomes the customer code and a yes/no prompt chooses between the control-panel dialog and a
' customer picker grid. In the second path the Tag's second field is a customer index that is
' looked up and copied into the shared TTMsg.TTEio.TTeRead fields. The picker path also fills
' VoucherDataList(0) from the chosen row.
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Tag test below is a substring check on the whole Tag text; fields are taken by
    ''' splitting on commas, so a Tag "x,y,C1" gives customer code "C1".
    ''' </summary>
    Public Sub CustomOrder_Click(ByVal sender As Button, ByVal e As System.EventArgs) Handles CustomOrder0.Click, CustomOrder1.Click, CustomOrder2.Click, CustomOrder3.Click, CustomOrder4.Click

        If Not sender.Tag Is Nothing AndAlso sender.Tag.ToString.Contains(lngstr(892978)) Then
            ' Reset_Click is called before any TTeRead field is set in this branch.
            Reset_Click()
            TTMsg.TTEio.TTeRead.ProcessComm = True
            TTMsg.TTEio.TTeRead.CustomerCode = sender.Tag.ToString.Split(",")(2)

            Dim Result As MsgBoxResult
            ' The two prompts differ only in MsgBoxRtlReading, and because the EditMode conditions
            ' are complementary exactly one of them sets Result.
            If ConfigDeclare.EditMode Then Result = MsgBox(LangMsg(89), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, LangMsg(101))
            If Not ConfigDeclare.EditMode Then Result = MsgBox(LangMsg(89), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, LangMsg(101))
            If Result = MsgBoxResult.Yes Then
                ' The dialog is closed first so that ShowDialog below reopens it modally with this
                ' form as owner.
                ControlPanel.ControlPanel.Close()

                If ControlPanel.ControlPanel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    sender.Text = lngstr(638037)
                    ' The rebuilt Tag holds lngstr(276654) plus the new CustomerIndex, so later
                    ' clicks test this value instead of the old Tag.
                    sender.Tag = lngstr(276654) & TTMsg.TTEio.TTeRead.CustomerIndex


                    ' The button name minus lngstr(892985) gives the numeric suffix used to pick
                    ' the matching labels, e.g. CustomOrder1 selects CustomerCode1 and
                    ' CustomerName1.
                    Dim End4 As Integer = sender.Name.Replace(lngstr(892985), "")
                    Dim CustomerCodes() As Label = {CustomerCode0, CustomerCode1, CustomerCode2}
                    Dim Customersname() As Label = {CustomerName0, CustomerName1, CustomerName2}

                    CustomerCodes(End4).Text = TTMsg.TTEio.TTeRead.CustomerIndex
                    Customersname(End4).Text = TTMsg.TTEio.TTeRead.CustomerName

                End If
            Else
                ControlPanel.frmCustomer.Close()
                Dim dt As DataTable = GetDataTable(lngstr(893008), True, True, True, 30UI, False, True)
                ControlPanel.frmCustomer.DGVCustomer.DataSource = dt

                ControlPanel.frmCustomer.ShowDialog
                ' ro stays Nothing when the picker closes without a chosen row, and then nothing
                ' further happens.
                If ControlPanel.frmCustomer.ro Is Nothing = False Then
                    Dim r As DataRow = ControlPanel.frmCustomer.ro
                    ControlPanel.ControlPanel.Close()
                    ' TagIsPoint is True only for codes of 10 or more characters whose tenth
                    ' character from the end equals lngstr(20714); for a 12-character code,
                    ' Substring(2, 1) is tested.
                    Dim TagIsPoint As Boolean = If(TTMsg.TTEio.TTeRead.CustomerCode.Length > 9, If(TTMsg.TTEio.TTeRead.CustomerCode.Substring(TTMsg.TTEio.TTeRead.CustomerCode.Length - 10, 1) = lngstr(20714), True, False), False)
                    ' A column keeps its value unless it is DBNull or blank after removing
                    ' lngstr(3402). A blank code goes to column lngstr(406) when TagIsPoint is
                    ' True, or to column lngstr(21794) otherwise, and the other blank column gets
                    ' "".
                    r(lngstr(406)) = If(r(lngstr(406)) IsNot DBNull.Value AndAlso r(lngstr(406)).ToString.Replace(lngstr(3402), "") <> "", r(lngstr(406)), If(TagIsPoint = True, TTMsg.TTEio.TTeRead.CustomerCode, ""))
                    r(lngstr(21794)) = If(r(lngstr(21794)) IsNot DBNull.Value AndAlso r(lngstr(21794)).ToString.Replace(lngstr(3402), "") <> "", r(lngstr(21794)), If(TagIsPoint = True, "", TTMsg.TTEio.TTeRead.CustomerCode))

                    RunCustomerFromDTR(r, TTMsg.TTEio.TTeRead.CustomerCode)

                    ControlPanel.ControlPanel.ShowDialog(Me)
                    ' r and ro are the same row, so the voucher gets the values merged above, with
                    ' DBNull turned into "".
                    VoucherDataList(0).BillNum = 0
                    VoucherDataList(0).CustomerIndex = ControlPanel.frmCustomer.ro(lngstr(21675))
                    VoucherDataList(0).CustomerAddress = If(ControlPanel.frmCustomer.ro(lngstr(21700)) Is DBNull.Value, "", ControlPanel.frmCustomer.ro(lngstr(21700)))
                    VoucherDataList(0).CustomerName = If(ControlPanel.frmCustomer.ro(lngstr(15464)) Is DBNull.Value, "", ControlPanel.frmCustomer.ro(lngstr(15464)))
                    VoucherDataList(0).CustomerCode = If(ControlPanel.frmCustomer.ro(lngstr(21794)) Is DBNull.Value, "", ControlPanel.frmCustomer.ro(lngstr(21794)))
                    VoucherDataList(0).Time = AccurateTimeObj.CurrentTime
                    VoucherDataList(0).Changed = False
                    VoucherDataList(0).ProcessComm = True
                End If
            End If
        ElseIf Not sender.Tag Is Nothing AndAlso sender.Tag.ToString.Contains(lngstr(217774)) AndAlso sender.Tag.ToString.Split(",")(1) <> 0 Then
            Reset_Click()

            Dim ItemCode As Integer = sender.Tag.ToString.Split(",")(1)
            Dim customerTable As DataTable = GetDataTable(lngstr(893192) & ItemCode, True, True, True, 30UI, False, True)
            ' When the query returns no rows, or returns Nothing with an empty ErrorText, the
            ' final Else shows the ErrorText box.
            If customerTable Is Nothing And Not ErrorText = "" Then
                MsgBox(ErrorText, ErrorStyle, ErrorTitle)
            ElseIf Not customerTable Is Nothing AndAlso customerTable.Rows.Count > 0 Then
                TTMsg.TTEio.TTeRead.ProcessComm = True
                TTMsg.TTEio.TTeRead.CustomerName = If(customerTable.Rows(0)(lngstr(15464)) Is DBNull.Value, "", customerTable.Rows(0)(lngstr(15464)))
                TTMsg.TTEio.TTeRead.CustomerIndex = ItemCode
                TTMsg.TTEio.TTeRead.CustomerAddress = If(customerTable.Rows(0)(lngstr(21700)) Is DBNull.Value, "", customerTable.Rows(0)(lngstr(21700)))
                ' The piece count falls back to 0 when DBNull or blank after removing
                ' lngstr(3402).
                TTMsg.TTEio.TTeRead.CustomerPiece = If(customerTable.Rows(0)(lngstr(21763)) Is DBNull.Value OrElse customerTable.Rows(0)(lngstr(21763)).ToString.Replace(lngstr(3402), "") = "", 0, customerTable.Rows(0)(lngstr(21763)))
                TTMsg.TTEio.TTeRead.TaxGroupID = If(customerTable.Rows(0)(lngstr(8896)) Is DBNull.Value, "", customerTable.Rows(0)(lngstr(8896)))
                TTMsg.TTEio.TTeRead.CustomerMobile = If(customerTable.Rows(0)(lngstr(21715)) Is DBNull.Value, "", customerTable.Rows(0)(lngstr(21715)))
                TTMsg.TTEio.TTeRead.CustomerGender = If(customerTable.Rows(0)(lngstr(21740)) Is DBNull.Value, 0, customerTable.Rows(0)(lngstr(21740)))
                ' Column lngstr(406) is preferred over lngstr(21794); if both are empty,
                ' CustomerCode keeps its earlier value.
                If customerTable.Rows(0)(lngstr(406)) IsNot Nothing AndAlso customerTable.Rows(0)(lngstr(406)) IsNot DBNull.Value AndAlso customerTable.Rows(0)(lngstr(406)) <> "" Then
                    TTMsg.TTEio.TTeRead.CustomerCode = customerTable.Rows(0)(lngstr(406))
                ElseIf customerTable.Rows(0)(lngstr(21794)) IsNot Nothing AndAlso customerTable.Rows(0)(lngstr(21794)) IsNot DBNull.Value AndAlso customerTable.Rows(0)(lngstr(21794)) <> "" Then
                    TTMsg.TTEio.TTeRead.CustomerCode = customerTable.Rows(0)(lngstr(21794))
                End If

                ' The panel is only made visible here, never hidden, but its text below is always
                ' rebuilt.
                If ConfigDeclare.PrintSaleLabel OrElse Not ConfigDeclare.TouchViewNoCustomerDisc = TouchViewDiscMode.Hidden Then CustomerInfoText.Visible = True
                ' Each line is a LangMsg caption, lngstr(198637), the value and lngstr(61103). The
                ' mobile and tax group lines appear only when non-empty, and Num2Word2 of the
                ' index ends the text.
                CustomerInfoText.Text = LangMsg(148) & lngstr(198637) & TTMsg.TTEio.TTeRead.CustomerName & lngstr(61103) &
                    LangMsg(149) & lngstr(198637) & TTMsg.TTEio.TTeRead.CustomerIndex & lngstr(61103) &
                    LangMsg(150) & lngstr(198637) & TTMsg.TTEio.TTeRead.CustomerCode & lngstr(61103) &
                    LangMsg(151) & lngstr(198637) & TTMsg.TTEio.TTeRead.CustomerAddress & lngstr(61103) &
                    If(Not TTMsg.TTEio.TTeRead.CustomerMobile = "", LangMsg(164) & lngstr(198637) & TTMsg.TTEio.TTeRead.CustomerMobile & lngstr(61103), "") &
                    If(Not TTMsg.TTEio.TTeRead.TaxGroupID = "", LangMsg(162) & lngstr(198637) & TTMsg.TTEio.TTeRead.TaxGroupID & lngstr(61103), "") &
                    Num2Word2(TTMsg.TTEio.TTeRead.CustomerIndex)
            Else
                Dim Result As MsgBoxResult = MsgBox(ErrorText, ErrorStyle, ErrorTitle)
            End If
        End If
    End Sub
End Class
End Namespace
