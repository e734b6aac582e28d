Imports CalraRel
Imports System.Data.SqlClient
Imports SergeUtils
Imports Newtonsoft.Json
Imports LanviRa
Imports Core

Namespace RenreNo
    Partial Public Class AddTreasury
        Inherits System.Windows.Forms.Form

        Private Sub Butt_Save_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_Save.Click
            Try
                '--------------------------بررسی ارقام حاریخ نمای شمسی--------------------
                If CB_Initial_Day.Visible = True = True Then
                    If CB_Initial_Day.SelectedIndex = -1 Then

                        If IsNumeric(CB_Initial_Day.Text) = False OrElse CInt(CB_Initial_Day.Text) > 31 OrElse CInt(CB_Initial_Day.Text) < 1 Then
                            MsgBox(StringTable.GetText(104903), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                            Exit Sub
                        End If
                    End If
                End If
                If CB_Initial_Month.Visible = True Then
                    If CB_Initial_Month.SelectedIndex = -1 Then
                        If IsNumeric(CB_Initial_Month.Text) = False OrElse CInt(CB_Initial_Month.Text) > 12 OrElse CInt(CB_Initial_Month.Text) < 1 Then
                            MsgBox(StringTable.GetText(104942), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                            Exit Sub
                        End If
                    End If
                End If

                If CB_Initial_Year.Visible = True Then
                    If CB_Initial_Year.SelectedIndex = -1 Then
                        MsgBox(StringTable.GetText(104981), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                        Exit Sub
                    End If
                End If
                If CB_Initial_Day.Visible = True Then
                    If (CInt(CB_Initial_Year.SelectedItem) - 999) Mod 4 <> 0 AndAlso CInt(CB_Initial_Month.Text) = 12 AndAlso CInt(CB_Initial_Day.Text) > 29 Then
                        MsgBox(StringTable.GetText(65538), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                        Exit Sub
                    End If
                End If
                If CB_Initial_Day.Visible = True Then
                    If CInt(CB_Initial_Month.Text) > 6 AndAlso CInt(CB_Initial_Day.Text) > 30 Then
                        MsgBox(StringTable.GetText(65591), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                        Exit Sub
                    End If
                End If
                '----------------------------End--------------------------------------------------
                '----------------------------Number Empty--------------------------------------------------
                If Txt_Amount.Text Is Nothing OrElse Txt_Amount.Text = "" Then
                    MsgBox(StringTable.GetText(105020), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf CBDetailAccountFacture.SelectedValue Is Nothing OrElse CBDetailAccountFacture.SelectedValue Is DBNull.Value Then
                    MsgBox(StringTable.GetText(105057), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf Txt_SN.Visible = True AndAlso (Txt_SN.Text Is Nothing OrElse Txt_SN.Text = "") Then
                    MsgBox(StringTable.GetText(105104), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf CB_TreasuryStatus.Visible = True AndAlso (CB_TreasuryStatus.SelectedValue Is Nothing OrElse CB_TreasuryStatus.SelectedValue Is DBNull.Value) Then
                    MsgBox(StringTable.GetText(105159), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf CB_TreasuryStatus.SelectedValue <> MenuAccounting.TreasuryStatus.Spent AndAlso CBBankID.Visible = True AndAlso (CBBankID.SelectedValue Is Nothing OrElse CBBankID.SelectedValue Is DBNull.Value) Then
                    MsgBox(StringTable.GetText(105200), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf CBBankID_.Visible = True AndAlso (CBBankID_.SelectedValue Is Nothing OrElse CBBankID_.SelectedValue Is DBNull.Value) Then
                    MsgBox(StringTable.GetText(105261), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf CB_Ledger_.Visible = True AndAlso (CB_Ledger_.SelectedValue Is Nothing OrElse CB_Ledger_.SelectedValue Is DBNull.Value) Then
                    MsgBox(StringTable.GetText(105332), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                ElseIf CB_Ledger.Visible = True AndAlso (CB_Ledger.SelectedValue Is Nothing OrElse CB_Ledger.SelectedValue Is DBNull.Value) Then
                    MsgBox(StringTable.GetText(105385), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub

                ElseIf CB_TreasuryStatus.SelectedValue = MenuAccounting.TreasuryStatus.Spent AndAlso CB_DetalAccount.SelectedValue Is Nothing Then
                    MsgBox(StringTable.GetText(105426), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                End If
                Dim Dt_TreasuryDuplicate As DataTable = SQLProcess(StringTable.GetText(105509) + TreasuryID.ToString & StringTable.GetText(106153) & PayBillID.ToString() & StringTable.GetText(63221) & PayBillID.ToString() & StringTable.GetText(63274), True, True, True, 30, False, True)
                '----------------------------------------------------------------------------------------
                If CB_TreasuryStatus.SelectedValue <> TreasuryStatusID AndAlso Dt_TreasuryDuplicate.Rows.Count = 0 AndAlso Not (CB_TreasuryStatus.SelectedValue = MenuAccounting.TreasuryStatus.Wait Or CB_TreasuryStatus.SelectedValue = MenuAccounting.TreasuryStatus.Drawn Or TreasuryType = MenuAccounting.TreasuryTpe.Bank Or TreasuryType = MenuAccounting.TreasuryTpe.Cash Or CB_TreasuryStatus.SelectedValue = MenuAccounting.TreasuryStatus.Guarantee) Then
                    MsgBox(StringTable.GetText(106212), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3478))
                    Exit Sub
                End If
                If CB_Disciplinary.Checked Then
                    TreasuryStatusID = 6
                Else
                    TreasuryStatusID = CB_TreasuryStatus.SelectedValue
                End If

                Dim Is_Treasury_Add_Success As Boolean

                If CBBankID_.Visible = True Then
                    If LinkedTreasuryID = Nothing Then
                        Dim Sql_Operation = StringTable.GetText(106323) & 2 & StringTable.GetText(3485) & CLng(Txt_Amount.Text.Replace(StringTable.GetText(3485), "")) & StringTable.GetText(3485)
                        If PayBillID <> Nothing AndAlso PayBillID <> Nothing Then
                            Sql_Operation = Sql_Operation & StringTable.GetText(3647) + PayBillID.ToString() + StringTable.GetText(3647)
                        Else
                            Sql_Operation = Sql_Operation & StringTable.GetText(25895)
                        End If
                        Sql_Operation = Sql_Operation & StringTable.GetText(3485) & CB_Initial_Year.SelectedItem & CB_Initial_Month.SelectedItem & CB_Initial_Day.SelectedItem & StringTable.GetText(3485) & UserID & StringTable.GetText(25078) & CBDetailAccountFacture.SelectedValue.ToString() & StringTable.GetText(3647) & StringTable.GetText(3485)
                        Dim Applicant = If(CB_Applicant.SelectedValue Is Nothing OrElse CB_Applicant.SelectedValue Is DBNull.Value OrElse CB_Applicant.Text = "", StringTable.GetText(25895), CB_Applicant.SelectedValue)
                        Sql_Operation = Sql_Operation & Applicant & StringTable.GetText(3485)

                        Sql_Operation = Sql_Operation & CBBankID_.SelectedValue & StringTable.GetText(106963) & StringTable.GetText(3485)
                        Sql_Operation = Sql_Operation & If(Txt_SN.Text IsNot Nothing AndAlso Txt_SN.Text.Replace(StringTable.GetText(3402), "") <> "", StringTable.GetText(3647) + Txt_SN.Text.Replace("'", "''") + StringTable.GetText(3647), StringTable.GetText(25895)) & StringTable.GetText(3485)
                        Sql_Operation = Sql_Operation & If(Txt_Description.Text IsNot Nothing AndAlso Txt_Description.Text.Replace(StringTable.GetText(3402), "") <> "", StringTable.GetText(106974) + Txt_Description.Text.Replace("'", "''") + StringTable.GetText(3647), StringTable.GetText(25895)) & StringTable.GetText(3485) & TreasuryStatusID & StringTable.GetText(3485)
                        Sql_Operation = Sql_Operation & If(CB_Ledger.SelectedValue IsNot DBNull.Value AndAlso CB_Ledger.SelectedValue IsNot Nothing AndAlso TypeOf CB_Ledger.SelectedValue Is Int32, CB_Ledger.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(3485) & AppSession.Current.FiscalYearID & StringTable.GetText(3485) & If(Debit_Credit = False, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(3485) & If(CB_Withdrawal.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(3485) & If(CB_Prereceived.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(3485) & If(CB_Fund.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(3485)

                        Sql_Operation = Sql_Operation & If(CB_DetalAccount.SelectedValue IsNot DBNull.Value AndAlso CB_DetalAccount.SelectedValue IsNot Nothing AndAlso TypeOf CB_DetalAccount.SelectedValue Is Int32, CB_DetalAccount.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(13310)
                        Dim Dt_Treasury As DataTable = SQLProcess(Sql_Operation, True, True, True, 30, False, True)
                        LinkedTreasuryID = Dt_Treasury.Rows(0)(0)
                    Else

                        Dim Sql_Operation = StringTable.GetText(106979) & CLng(Txt_Amount.Text.Replace(StringTable.GetText(3485), "")) & StringTable.GetText(107080)
                        Sql_Operation = Sql_Operation & If(CBBankID_.Visible = True, If(CBBankID_.SelectedValue IsNot Nothing, CBBankID_.SelectedValue, StringTable.GetText(25895)), StringTable.GetText(25895)) & StringTable.GetText(107111) & LinkedTreasuryID.ToString() & StringTable.GetText(107158)

                        Is_Treasury_Add_Success = SQLProcess(Sql_Operation, False, True, True, 30, False, True)
                    End If
                End If

                '-----------------------------------------------------------------------------------------------------
                '-----------------------------------------------------------------------------------------------------
                If TreasuryID = Nothing Then
                    Dim Sql_Operation = StringTable.GetText(107163) & CInt(TreasuryType) & StringTable.GetText(3485) & CLng(Txt_Amount.Text.Replace(StringTable.GetText(3485), "")) & StringTable.GetText(3485)
                    If PayBillID <> Nothing AndAlso PayBillID <> Nothing Then
                        Sql_Operation = Sql_Operation & StringTable.GetText(3647) + PayBillID.ToString() + StringTable.GetText(3647)
                    Else
                        Sql_Operation = Sql_Operation & StringTable.GetText(25895)
                    End If
                    Sql_Operation = Sql_Operation & StringTable.GetText(3485) & CB_Initial_Year.SelectedItem & CB_Initial_Month.SelectedItem & CB_Initial_Day.SelectedItem & StringTable.GetText(3485) & UserID & StringTable.GetText(25078) & CBDetailAccountFacture.SelectedValue.ToString() & StringTable.GetText(3647) & StringTable.GetText(3485)
                    Dim Applicant = If(CB_Applicant.SelectedValue Is Nothing OrElse CB_Applicant.SelectedValue Is DBNull.Value OrElse CB_Applicant.Text = "", StringTable.GetText(25895), CB_Applicant.SelectedValue)
                    Sql_Operation = Sql_Operation & Applicant & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(Not (Debit_Credit = True And TreasuryType = MenuAccounting.TreasuryTpe.Cheque) AndAlso CBBankID.SelectedValue IsNot Nothing, CBBankID.SelectedValue, If(WhichDisciName <> 0 AndAlso TreasuryStatusID <> 6, WhichDisciName, StringTable.GetText(25895))) & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(CBBankID_.Visible = True, If(CBBankID_.SelectedValue IsNot Nothing, CBBankID_.SelectedValue, StringTable.GetText(25895)), StringTable.GetText(25895)) & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(Debit_Credit = True And TreasuryType = MenuAccounting.TreasuryTpe.Cheque, If(CBBankID.SelectedValue IsNot Nothing, CBBankID.SelectedValue, StringTable.GetText(25895)), StringTable.GetText(25895)) & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(Txt_SN.Text IsNot Nothing AndAlso Txt_SN.Text.Replace(StringTable.GetText(3402), "") <> "", StringTable.GetText(3647) + Txt_SN.Text.Replace("'", "''") + StringTable.GetText(3647), StringTable.GetText(25895)) & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(Txt_Description.Text IsNot Nothing AndAlso Txt_Description.Text.Replace(StringTable.GetText(3402), "") <> "", StringTable.GetText(106974) + Txt_Description.Text.Replace("'", "''") + StringTable.GetText(3647), StringTable.GetText(25895)) & StringTable.GetText(3485) & TreasuryStatusID & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(CB_Ledger.SelectedValue IsNot DBNull.Value AndAlso CB_Ledger.SelectedValue IsNot Nothing AndAlso TypeOf CB_Ledger.SelectedValue Is Int32, CB_Ledger.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(CB_Ledger_.Visible AndAlso CB_Ledger_.SelectedValue IsNot DBNull.Value AndAlso CB_Ledger_.SelectedValue IsNot Nothing AndAlso TypeOf CB_Ledger_.SelectedValue Is Int32, CB_Ledger_.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(3485) & AppSession.Current.FiscalYearID & StringTable.GetText(3485) & If(Debit_Credit = True, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(3485) & If(CB_Withdrawal.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(3485)
                    Sql_Operation = Sql_Operation & If(CB_DetalAccount.SelectedValue IsNot DBNull.Value AndAlso CB_DetalAccount.SelectedValue IsNot Nothing AndAlso TypeOf CB_DetalAccount.SelectedValue Is Int32, CB_DetalAccount.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(3485)


                    Is_Treasury_Add_Success = SQLProcess(Sql_Operation & If(LinkedTreasuryID = Nothing, StringTable.GetText(25895), StringTable.GetText(3647) + LinkedTreasuryID.ToString() + StringTable.GetText(3647)) & StringTable.GetText(13310), False, True, True, 30, False, True)
                Else
                    Is_Treasury_Add_Success = SQLProcess(StringTable.GetText(107783) & CInt(TreasuryType) & StringTable.GetText(107908) & CLng(Txt_Amount.Text.Replace(StringTable.GetText(3485), "")) & StringTable.GetText(107933) & If(PayBillID <> Nothing AndAlso PayBillID <> Nothing, StringTable.GetText(3647) + PayBillID.ToString() + StringTable.GetText(3647), StringTable.GetText(25895)) & StringTable.GetText(107964) & CB_Initial_Year.SelectedItem & CB_Initial_Month.SelectedItem & CB_Initial_Day.SelectedItem & StringTable.GetText(107989) & UserID & StringTable.GetText(108016) & CBDetailAccountFacture.SelectedValue.ToString() & StringTable.GetText(3647) & StringTable.GetText(108051) & If(CB_Applicant.SelectedValue Is Nothing OrElse CB_Applicant.SelectedValue Is DBNull.Value OrElse CB_Applicant.Text = "", StringTable.GetText(25895), CB_Applicant.SelectedValue) & StringTable.GetText(107080) & If(Not (Debit_Credit = True And TreasuryType = MenuAccounting.TreasuryTpe.Cheque) AndAlso CBBankID.SelectedValue IsNot Nothing, CBBankID.SelectedValue, If(WhichDisciName <> 0 AndAlso TreasuryStatusID <> 6, WhichDisciName, StringTable.GetText(25895))) & StringTable.GetText(108086) & If(CBBankID_.Visible = True, If(CBBankID_.SelectedValue IsNot Nothing, CBBankID_.SelectedValue, StringTable.GetText(25895)), StringTable.GetText(25895)) & StringTable.GetText(108119) & If(Debit_Credit = True And TreasuryType = MenuAccounting.TreasuryTpe.Cheque, If(CBBankID.SelectedValue Is Nothing, StringTable.GetText(25895), CBBankID.SelectedValue), StringTable.GetText(25895)) & StringTable.GetText(108144) & If(Txt_SN.Text IsNot Nothing AndAlso Txt_SN.Text.Replace(StringTable.GetText(3402), "") <> "", Txt_SN.Text.Replace("'", "''"), StringTable.GetText(25895)) & StringTable.GetText(108181) & Txt_Description.Text.Replace("'", "''") & StringTable.GetText(3647) & StringTable.GetText(108220) & TreasuryStatusID & StringTable.GetText(108265) & If(CB_Ledger.SelectedValue IsNot DBNull.Value AndAlso CB_Ledger.SelectedValue IsNot Nothing AndAlso TypeOf CB_Ledger.SelectedValue Is Int32, CB_Ledger.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(108294) & If(CB_Ledger_.Visible AndAlso CB_Ledger_.SelectedValue IsNot DBNull.Value AndAlso CB_Ledger_.SelectedValue IsNot Nothing AndAlso TypeOf CB_Ledger_.SelectedValue Is Int32, CB_Ledger_.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(108325) & If(Debit_Credit = True, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(108360) & If(CB_Withdrawal.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(108407) & If(CB_Prereceived.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(108442) & If(CB_Fund.Checked, StringTable.GetText(25083), StringTable.GetText(9781)) & StringTable.GetText(108463) & AppSession.Current.FiscalYearID & StringTable.GetText(108492) & If(CB_DetalAccount.SelectedValue IsNot DBNull.Value AndAlso CB_DetalAccount.SelectedValue IsNot Nothing AndAlso TypeOf CB_DetalAccount.SelectedValue Is Int32, CB_DetalAccount.SelectedValue, StringTable.GetText(25895)) & StringTable.GetText(107111) & TreasuryID.ToString() & StringTable.GetText(107158), False, True, True, 30, False, True)
                End If
                If Is_Treasury_Add_Success Then
                    MsgBox(StringTable.GetText(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.OkOnly, StringTable.GetText(3726))
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MsgBox(StringTable.GetText(108531) + GlobalModule.LastErrorMessage, CType(CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle) + MsgBoxStyle.MsgBoxRight, MsgBoxStyle) + MsgBoxStyle.MsgBoxRtlReading, StringTable.GetText(3478))
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End Sub
    End Class
End Namespace
