' Handles three buttons on the accounting form. The treasury save button copies the form's radio
' choices and a default date into the shared AddTreasury dialog, shows it modally, then reruns the
' treasury search so the grid reflects any change. The reset button clears two account selectors.
' The overhead button writes each facture row's overhead and wage costs back to FactureDetail, one
' UPDATE per row.
Imports RenreNo.ValtetecLib
Imports RenreNo.Language
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Private Sub Butt_Save_Treasury_Click(SENDER As Button, e As EventArgs) Handles Butt_Save_Treasury.Click
        ' Closing first means ShowDialog below is never called on an already visible form, which
        ' WinForms rejects.
        AddTreasury.Close()
        ' A Guid in Tag selects an existing record to edit; with no Tag, TreasuryID keeps its
        ' previous value.
        If SENDER.Tag IsNot Nothing Then
            AddTreasury.TreasuryID = CType(SENDER.Tag, Guid)
        End If
        AddTreasury.Debit_Credit = RBRecievable.Checked

        ' Each type gets a fixed status ID: cheque 1, credit 2, bank and cash 3.
        If RB_Cheque.Checked Then
            AddTreasury.TreasuryType = TreasuryTpe.Cheque
            AddTreasury.TreasuryStatusID = 1
        ElseIf RB_Bank.Checked Then
            AddTreasury.TreasuryType = TreasuryTpe.Bank
            AddTreasury.TreasuryStatusID = 3
        ElseIf RB_Cash.Checked Then
            AddTreasury.TreasuryType = TreasuryTpe.Cash
            AddTreasury.TreasuryStatusID = 3
        ElseIf RB_Credit.Checked Then
            AddTreasury.TreasuryType = TreasuryTpe.Credit
            AddTreasury.TreasuryStatusID = 2
        ElseIf RB_ALL.Checked Then
            ' The warning and early return happen only for a real click; a call passing Nothing
            ' goes on without setting a type.
            If e IsNot Nothing Then
                MsgBox(GetLang(453426), MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, GetLang(22715))
                Return
            End If
        End If

        ' Integer division drops the last two digits, e.g. 123456 \ 100 = 1234, before comparing
        ' with Initial_YearMonth.
        If GLOBALYEAR \ 100 > Initial_YearMonth Then
            AddTreasury.Defualt_Date = GLOBALYEAR
        Else
            AddTreasury.Defualt_Date = CInt((CStr(Final_YearMonth) + GetLang(19231)))
        End If

        Dim rs As DialogResult = AddTreasury.ShowDialog
        ' Clearing Tag makes the next click open the dialog for a new record rather than the same
        ' Guid.
        SENDER.Tag = Nothing
        Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
    End Sub

    Private Sub But_Reset_Click(sender As Object, e As EventArgs) Handles But_Reset.Click
        ' DBNull.Value clears the selection in both combo boxes.
        CB_Account.SelectedValue = DBNull.Value
        CBDetailAccountFacture_Treasury.SelectedValue = DBNull.Value
    End Sub

    Private Sub Butt_Overhead_Click(sender As Object, e As EventArgs) Handles Butt_Overhead.Click
        Dim i As Integer
        For i = 0 To DGV_Facture.Rows.Count - 1
            ' Rows without a facture ID are skipped, so no UPDATE is built for them.
            If DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value IsNot DBNull.Value AndAlso DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value IsNot Nothing Then
                Dim OverheadCost As Long = 0
                Dim WageCost As Long = 0
                Dim UpdateCost As Long = 0
                Dim GrossProfit As Long = 0

                ' A DBNull cell leaves the cost at 0.
                If DGV_Facture.Rows(i).Cells(Col_OverHeadCost.Name).Value IsNot DBNull.Value Then
                    OverheadCost = CLng(DGV_Facture.Rows(i).Cells(Col_OverHeadCost.Name).Value)
                End If
                If DGV_Facture.Rows(i).Cells(Col_WagesCost.Name).Value IsNot DBNull.Value Then
                    WageCost = CLng(DGV_Facture.Rows(i).Cells(Col_WagesCost.Name).Value)
                End If
                ' UpdateCost and GrossProfit are never changed from 0, so this update keeps the
                ' stored Update_Cost and Gross_Profit.
                Dim ssql As String = CStr("UPDATE FactureDetail SET Overhead_Cost=" & CStr(OverheadCost) & ",Wage_Cost=" & CStr(WageCost) & ",Update_Cost=" & IIf(UpdateCost = 0, "Update_Cost", UpdateCost) & ",Gross_Profit=" & IIf(GrossProfit = 0, "Gross_Profit", GrossProfit) & ",Modified_date=dbo.GetValtetecFinanceDate() WHERE Facture_ID=" & DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value.ToString & ";")
                SQLByPass(ssql, False, True, True, 30UI, False, True)
            End If
        Next


        ' Shown once, after every row has been processed.
        MsgBox(GetLang(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, GetLang(3726))
    End Sub

End Class
End Namespace
