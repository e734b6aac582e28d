Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    Private Sub Butt_Des_Click(sender As Object, e As EventArgs) Handles Butt_Des.Click
        If FactoreTypeID = 2 Or FactoreTypeID = 12 Or FactoreTypeID = 7 Then
            If CB_RepairStatus.SelectedValue IsNot Nothing Then
                If (CB_RepairStatus.SelectedValue = 11 Or CB_RepairStatus.SelectedValue = 29) AndAlso Me.Txt_Address.Text = "" Then
                    MsgBox($"لطفا محل نصب را وارد نمایید.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    Exit Sub
                End If
            End If
        End If

        Dim Suc As Boolean

        Dim HaveInvoice = FactoreTypeID = 1 Or FactoreTypeID = 3 Or FactoreTypeID = 6 Or FactoreTypeID = 8 Or FactoreTypeID = 13 Or FactoreTypeID = 11
        Dim IsRepair = FactoreTypeID = 2 Or FactoreTypeID = 4 Or FactoreTypeID = 7 Or FactoreTypeID = 9 Or FactoreTypeID = 12 Or FactoreTypeID = 10

        If HaveInvoice Then
            Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}' where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)
        ElseIf IsRepair Then
            'Calculate RepairStatus , RepairStatusParam1
            Dim EstablishmentDat = If(Me.Txt_EstablishmentDate.Text IsNot Nothing AndAlso Me.Txt_EstablishmentDate.Text <> "" AndAlso Me.Txt_EstablishmentDate.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_EstablishmentDate.Text.Replace("/", "")), Me.Txt_EstablishmentDate.Text.Replace("/", ""), "Null")
            Dim FactureDat = If(Me.Txt_FactureDate.Text IsNot Nothing AndAlso Me.Txt_FactureDate.Text <> "" AndAlso Me.Txt_FactureDate.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_FactureDate.Text.Replace("/", "")), Me.Txt_FactureDate.Text.Replace("/", ""), "Null")
            Dim PredictionSend = If(Me.Txt_SendDatePredection.Text IsNot Nothing AndAlso Me.Txt_SendDatePredection.Text <> "" AndAlso Me.Txt_SendDatePredection.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_SendDatePredection.Text.Replace("/", "")), Me.Txt_SendDatePredection.Text.Replace("/", ""), "Null")
            Dim ConsumerType As String = If(Me.CB_ConsumerID.SelectedValue IsNot DBNull.Value AndAlso Me.CB_ConsumerID.SelectedValue IsNot Nothing, Me.CB_ConsumerID.SelectedValue, "Null")
            Dim RepairStatus As String = If(Me.CB_RepairStatus.SelectedValue IsNot DBNull.Value AndAlso Me.CB_RepairStatus.SelectedValue IsNot Nothing, Me.CB_RepairStatus.SelectedValue, "Null")
            Dim RepairStatusParam1 = If(Me.Txt_Param1.Text IsNot Nothing AndAlso Me.Txt_Param1.Text.Replace(",", "") <> "", $"'{Me.Txt_Param1.Text.Replace("'", "''")}'", "Null")
            Dim RepairStatusParam2 = If(Me.Txt_Param2.Text IsNot Nothing AndAlso Me.Txt_Param2.Text.Replace(",", "") <> "", $"'{Me.Txt_Param2.Text.Replace("'", "''")}'", "Null")
            Dim SupportParam = If(Me.Txt_SupportDes.Text IsNot Nothing AndAlso Me.Txt_SupportDes.Text.Replace(",", "") <> "", $"'{Me.Txt_SupportDes.Text.Replace("'", "''")}'", "Null")
            Dim SupportStatus As String = If(Me.CB_SupportStatus.SelectedValue IsNot DBNull.Value AndAlso Me.CB_SupportStatus.SelectedValue IsNot Nothing, Me.CB_SupportStatus.SelectedValue, "Null")
            Dim PSP As String = If(Me.CB_PSP.SelectedValue IsNot DBNull.Value AndAlso Me.CB_PSP.SelectedValue IsNot Nothing, Me.CB_PSP.SelectedValue, "Null")
            Dim POS = If(Me.CB_POS.Checked = True, "1", "Null")
            Dim Support = If(Me.CB_Support.Checked = True, "1", "0")
            Dim DigitalSignature = If(Me.CB_Attachment.Checked = True, "1", "0")
            Dim Reserve = If(Me.CB_Reserve.Checked = True, "1", "0")
            Dim IsPrint = If(Me.CB_Print.Checked = True, "1", "0")
            Dim Address = If(Me.Txt_Address.Text IsNot Nothing AndAlso Me.Txt_Address.Text <> "", $"N'{Me.Txt_Address.Text.Replace("'", "''")}'", "Null")
            Dim CustomerRepairStatus = If(InvoiceID = Nothing, "Null", $"'{InvoiceID.ToString}'")
            Dim ContractNumber = If(Me.Txt_ContractNumber.Text IsNot Nothing AndAlso Me.Txt_ContractNumber.Text.Replace(",", "") <> "", $"'{Txt_ContractNumber.Text.Replace("'", "''")}'", "Null")

            If ro.Table.Columns.Contains("FirstSelectedLetterID") = True Then
                Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}'
,RepairStatus={RepairStatus},ConsumerID={ConsumerType},EstablishmentDate={EstablishmentDat},FactureDate={FactureDat},PredictionSendDattime={PredictionSend},RepairStatusParam1={RepairStatusParam1},RepairStatusParam2={RepairStatusParam2},SupportDes={SupportParam},SupportStatus={SupportStatus},PSP={PSP},POS={POS},Support={Support},DigitalSignature={DigitalSignature},Reserve={Reserve},IsPrint={IsPrint},CustomerRepairStatus={CustomerRepairStatus},Address={Address},ContractNumber={ContractNumber} where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)
            Else
                Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}'
,RepairStatus={RepairStatus},ConsumerID={ConsumerType},PredictionSendDattime={PredictionSend},RepairStatusParam1={RepairStatusParam1},RepairStatusParam2={RepairStatusParam2},SupportDes={SupportParam},SupportStatus={SupportStatus},PSP={PSP},POS={POS},CustomerRepairStatus={CustomerRepairStatus},Address={Address} where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)
            End If

        ElseIf FactoreTypeID = 5 Then
            Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}',IsRepairPresented={If(Me.CB_Support.Checked = True, "1", "0")} where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)
        ElseIf FactoreTypeID = 14 Then
            Dim Address = If(Me.Txt_Address.Text IsNot Nothing AndAlso Me.Txt_Address.Text <> "", $"N'{Me.Txt_Address.Text.Replace("'", "''")}'", "Null")
            Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}',Address={Address} where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)
        ElseIf FactoreTypeID = 15 Then
            Dim InvoiceNumber = If(Me.Txt_InvoiceNumber.Text IsNot Nothing AndAlso Me.Txt_InvoiceNumber.Text <> "" AndAlso Me.Txt_InvoiceNumber.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_InvoiceNumber.Text), Me.Txt_InvoiceNumber.Text, "Null")
            Dim OfficialNumberPrim = If(Me.Txt_OfficialNumberPrim.Text IsNot Nothing AndAlso Me.Txt_OfficialNumberPrim.Text <> "" AndAlso Me.Txt_OfficialNumberPrim.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_OfficialNumberPrim.Text), Me.Txt_OfficialNumberPrim.Text, "Null")
            Dim PredictionSend = If(Me.Txt_SendDatePredection.Text IsNot Nothing AndAlso Me.Txt_SendDatePredection.Text <> "" AndAlso Me.Txt_SendDatePredection.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_SendDatePredection.Text.Replace("/", "")), Me.Txt_SendDatePredection.Text.Replace("/", ""), "Null")
            Dim TrackingCode = If(Me.Txt_TrackingCode.Text IsNot Nothing AndAlso Me.Txt_TrackingCode.Text <> "" AndAlso Me.Txt_TrackingCode.Text <> "0" _
                             AndAlso IsNumeric(Me.Txt_TrackingCode.Text), $"'{Me.Txt_TrackingCode.Text}'", "Null")
            Dim OfficialNumber = If(Me.Txt_OfficialNumber.Text IsNot Nothing AndAlso Me.Txt_OfficialNumber.Text <> "" AndAlso Me.Txt_OfficialNumber.Text <> "0", $"'{Me.Txt_OfficialNumber.Text.Replace("'", "''")}'", "Null")
            Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}',OfficialNumber={OfficialNumber},InvoiceNumber={InvoiceNumber},PredictionSend={PredictionSend},TrackingCode={TrackingCode},OfficialNumberPrim={OfficialNumberPrim} where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)

        ElseIf FactoreTypeID = 16 Then
            Dim VoteBasis As String = If(Me.CB_PSP.SelectedValue IsNot DBNull.Value AndAlso Me.CB_PSP.SelectedValue IsNot Nothing, Me.CB_PSP.SelectedValue, "Null")
            Dim RepairStatusParam1 = If(Me.Txt_Param1.Text IsNot Nothing AndAlso Me.Txt_Param1.Text.Replace(",", "") <> "", $"'{Me.Txt_Param1.Text.Replace("'", "''")}'", "Null")
            Dim SupportParam = If(Me.Txt_SupportDes.Text IsNot Nothing AndAlso Me.Txt_SupportDes.Text.Replace(",", "") <> "", $"'{Me.Txt_SupportDes.Text.Replace("'", "''")}'", "Null")
            Dim RepairStatus As String = If(Me.CB_RepairStatus.SelectedValue IsNot DBNull.Value AndAlso Me.CB_RepairStatus.SelectedValue IsNot Nothing, Me.CB_RepairStatus.SelectedValue, "Null")
            Dim SupportStatus As String = If(Me.CB_SupportStatus.SelectedValue IsNot DBNull.Value AndAlso Me.CB_SupportStatus.SelectedValue IsNot Nothing, Me.CB_SupportStatus.SelectedValue, "Null")
            Suc = UpNewSalFactor($"{flagDesArea.DOCFACTOR}update Factors Set Des='{DesTxt.Text.Replace("'", "''")}',SupportDes={SupportParam},RepairStatus={RepairStatus},SupportStatus={SupportStatus},RepairStatusParam1={RepairStatusParam1},VoteBasis={VoteBasis} where OfficialNumber='{ro("OfficialNumber").ToString}'", False, True, True, 30, False, True)
        End If

        If Suc Then
            If e IsNot Nothing Then
                MsgBox($"تغییرات با موفقیت اعمال شد.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "بانکداری")
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

        Else
            MsgBox($"اهلا بک ، مشکلی در اعمال کد اشتراکی پیش آمده است ، بر روی محو فایل کلیک کنید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
        End If

    End Sub

End Class
End Namespace
