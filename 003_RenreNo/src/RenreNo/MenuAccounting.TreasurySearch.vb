Option Strict Off
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports NorberiaUtils
Imports System.Net.Mail
Imports System.Runtime.Serialization.Formatters.Binary

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Private Sub Butt_SearchTreasury_Click(ByVal eventSender As System.Windows.Forms.Button, ByVal eventArgs As System.EventArgs) Handles Butt_SearchTreasury.Click
        Dim DT_Treasury As DataTable

        If IsAccess(119612) = False Then Exit Sub

        If Not eventArgs Is Nothing Then
            currentBank = Nothing
            currentCheck = Nothing
        End If

        Dim DateDEB As Integer = CInt((CB_Initial_Year_Cheque.SelectedItem + If(CB_Initial_Month_Cheque.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(CB_Initial_Month_Cheque.SelectedItem)) * 100 + CB_Initial_Day_Cheque.SelectedItem)
        Dim DateFIn As Integer = CInt((CB_Final_Year_Cheque.SelectedItem + If(CB_Final_Month_Cheque.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(CB_Final_Month_Cheque.SelectedItem)) * 100 + CB_Final_Day_Cheque.SelectedItem)

        If DateDEB > DateFIn Then
            MsgBox("تاریخ شروع با تاریخ پایان مغایرت دارد.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "اشتباه در تاریخ")
            Exit Sub
        End If

        Dim WhereClause As String = ""

        If CB_TreasuryStatus.SelectedValue IsNot Nothing AndAlso CB_TreasuryStatus.SelectedValue IsNot DBNull.Value Then
            WhereClause &= " AND T_Treasury.FK_And_TreasuryStatus_ID=" & CB_TreasuryStatus.SelectedValue
        End If

        If CBDetailAccountFacture_Treasury.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture_Treasury.SelectedValue IsNot DBNull.Value Then
            WhereClause &= " AND T_DetailAccountFacture.PK_And_DetailAccountFacture_ID=" & CBDetailAccountFacture_Treasury.SelectedValue.ToString
        Else
            If CB_PSP.Visible = True AndAlso CB_PSP.Checked = True Then
                WhereClause &= " AND (T_DetailAccountToBank.FK_TPS_ID IS NULL)"
            End If
            If CB_NotPSP.Visible = True AndAlso CB_NotPSP.Checked = True Then
                WhereClause &= " AND (T_DetailAccountToBank.FK_TPS_ID IS NOT NULL)"
            End If
        End If

        If CB_Pay.Visible = True AndAlso CB_Pay.Checked = True Then
            WhereClause &= " AND (PayDone IS NOT NULL)"
        End If

        If CBL_PayTypes.CheckedItems.Count > 0 And CBL_PayTypes.CheckedItems.Count < CBL_PayTypes.Items.Count Then
            For j As Integer = 0 To CBL_PayTypes.CheckedItems.Count - 1
                If j = 0 Then
                    WhereClause &= " AND ("
                Else
                    WhereClause &= " OR"
                End If
                WhereClause &= " (FK_And_DetailAccountType_ID=" & CBL_PayTypes.CheckedItems(j)(0) & ")"
                If j = CBL_PayTypes.CheckedItems.Count - 1 Then
                    WhereClause &= ")"
                End If
            Next
        End If

        If CB_Pay.Visible = True AndAlso CB_Pay.Checked = True Then
            WhereClause &= " AND (PayDone IS NOT NULL)"
        End If
        If CB_NotPay.Visible = True AndAlso CB_NotPay.Checked = True Then
            WhereClause &= " AND (PayDone IS NULL)"
        End If

        If CB_Marketer.Visible = True AndAlso CB_Marketer.SelectedValue IsNot Nothing AndAlso CB_Marketer.SelectedValue IsNot DBNull.Value Then
            WhereClause &= " AND (T_DetailAccountFacture.FK_Marketer_ID=" & CB_Marketer.SelectedValue & " OR T_DetailAccountFacture.FK_Marketer_ID2=" & CB_Marketer.SelectedValue & ")"
        End If

        If CB_Account.Visible = True AndAlso CB_Account.SelectedValue IsNot Nothing AndAlso CB_Account.SelectedValue IsNot DBNull.Value Then
            WhereClause &= " AND T_DetailAccountToBank.FK_And_DetailAccountBank_ID=" & CB_Account.SelectedValue.ToString
        End If

        Dim DateType As String
        If RB_DuoDate.Checked = True Then
            DateType = "DueDate"
        ElseIf RB_RegDate.Checked = True Then
            DateType = "RegDate"
        ElseIf RB_PayDate.Checked = True Then
            DateType = "PayDate"
        ElseIf RB_FactureDate.Checked = True Then
            DateType = "T_DetailAccountFacture.FactureDate"
            If CB_PayFacture.Checked = True And CB_NotPayFacture.Checked = False Then
                WhereClause &= " AND T_DetailAccountFacture.FactureDate<=" & DateFIn
            ElseIf CB_NotPayFacture.Checked = True And CB_PayFacture.Checked = False Then
                WhereClause &= " AND T_DetailAccountFacture.FactureDate>" & DateFIn
            End If
        ElseIf RB_InvoiceDate.Checked = True Then
            DateType = "T_DetailAccountFacture_Imported.Imported_Date"
            If CB_PayFacture.Checked = True And CB_NotPayFacture.Checked = False Then
                WhereClause &= " AND T_DetailAccountFacture.FactureDate<=" & DateFIn
            ElseIf CB_NotPayFacture.Checked = True And CB_PayFacture.Checked = False Then
                WhereClause &= " AND T_DetailAccountFacture.FactureDate>" & DateFIn
            End If
        End If

        If CB_BankAccount.Checked = False And CB_Official_Treasury.Checked = True Then
            WhereClause &= " AND T_DetailAccountToBank.OrderNo IS NOT NULL"
        End If

        Dim DepositeClause As String = ""
        Dim StaffClause As String = "",
            BankClause As String = "",
            SumBankClause As String = ""

        If currentCheck IsNot Nothing AndAlso currentCheck <> "" AndAlso currentBank IsNot Nothing AndAlso currentBank <> "" Then
            If currentCheck = "PayRecieved" Then
                WhereClause = " AND T_Treasury.PK_And_Treasury_ID IN (SELECT T_EmpCheque.FK_And_Treasury_ID FROM T_EmpCheque WHERE T_EmpCheque.NoSanad='" & currentBank & "')"
            ElseIf currentCheck = "T1" Then
                WhereClause = " AND T_DetailAccountToBank.FK_TPS_ID=2 AND T_DetailAccountToBank.March='" & currentBank & "'"
            ElseIf currentCheck = "RecieveFacture" Then
                If currentBank = "" Then
                    SumBankClause = ""
                ElseIf currentBank = "" Then
                    SumBankClause = ""
                End If
            ElseIf currentCheck = "PayFacture" Then
                If currentBank = "" Then
                    SumBankClause = ""
                ElseIf currentBank = "" Then
                    SumBankClause = ""
                End If
            ElseIf currentCheck = "PayFacture_Checks" Then
                If currentBank = "" Then
                    SumBankClause = ""
                ElseIf currentBank = "" Then
                    SumBankClause = ""
                End If
            ElseIf currentCheck = "OpenningDeposite" Then
                WhereClause = " AND T_DetailAccountToBank.FK_TPS_ID=104478 AND T_DetailAccountToBank.OrderNo='" & currentBank & "'"
            ElseIf currentCheck = "OpenningDeposites" Then
                If RBRecievable.Checked Then
                    WhereClause = " AND ((T_DetailAccountToBank.FK_TPS_ID=148390) OR (T_DetailAccountToBank.FK_TPS_ID=148366)) AND T_DetailAccountToBank.OrderNo='" & currentBank & "'"
                ElseIf RBPayable.Checked Then
                    WhereClause = " AND ((T_DetailAccountToBank.FK_TPS_ID=194000) OR (T_DetailAccountToBank.FK_TPS_ID=193972)) AND T_DetailAccountToBank.OrderNo='" & currentBank & "'"
                End If
            ElseIf currentCheck = "Donation_OutSide" Then
                WhereClause = " AND T_DetailAccountFacture.PK_And_DetailAccountFacture_ID = " & currentBank
            ElseIf currentCheck = "Donation_Med_Treasury" Then
                BankClause = " AND T_DetailAccountToBank.FK_TPS_ID=197680 AND T_DetailAccountToBank.OrderNo='" & currentBank
            ElseIf currentCheck = "Donation_OutSide_Treasury" Then
                BankClause = " AND T_DetailAccountToBank.FK_TPS_ID=235657 AND T_DetailAccountToBank.OrderNo='" & currentBank
            End If
        Else
            If CB_NoOfficialFacture.Visible = True AndAlso CB_NoOfficialFacture.Checked = True Then      'Without Facture
                BankClause = " AND T_Bank.PK_And_Bank_ID"
                WhereClause &= " AND T_DetailAccountToBank.FK_And_DetailAccountBank_ID NOT IN (SELECT T_DetailAccountBank.PK_And_DetailAccount_ID FROM T_DetailAccountBank WHERE T_DetailAccountBank.FK_And_DetailAccountType_ID=251407)"
            End If
            If CB_Staff.Visible = True AndAlso CB_Staff.Checked = True Then              'Pay_Staff
                StaffClause = " AND (T_DetailAccountToBank.Except LIKE '%" & Initial_YearMonth & "')"
                WhereClause &= " AND T_Treasury.FK_And_TreasuryStatus_ID NOT IN (43,327)"
            End If
            If Txt_InvoiceNumber.Text IsNot Nothing AndAlso Txt_InvoiceNumber.Text <> "" Then
                Dim InvoiceNumber As Long
                If Not Long.TryParse(Txt_InvoiceNumber.Text.Trim(), InvoiceNumber) Then
                    MsgBox("شماره فاکتور نامعتبر است.", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "اشتباه در شماره فاکتور")
                    Exit Sub
                End If
                WhereClause = " AND T_DetailAccountFacture.PK_And_DetailAccountFacture_ID = " & InvoiceNumber
            End If
        End If

        If TreasuryKind <> 0 Then
            WhereClause = WhereClause & "" & TreasuryKind
        End If

        Dim SelectColumns As String
        If ShowImportedColumns And Not CB_Aggregate_Treasury.Checked Then
            SelectColumns = ""
            SelectColumns &= ""
        Else
            SelectColumns = ""
        End If

        Try

            If CB_OfficialNumber_Treasury.Checked = True Then
                Dim OrderClause As String = ",T_DetailAccountToBank.OrderNo"

                DT_Treasury = CType(PrintAggregateFactureTreasury("" & OrderClause & "" & SelectColumns & "" & StaffClause & "" & BankClause & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "", True, True, True, 60UI, False, True), DataTable)

            ElseIf CB_Aggregate_Treasury.Checked = True AndAlso CB_Contradiction.Checked = True Then

                Dim DTL_Collect_Contradiction As A_DetailAccountType = A_DetailAccountTypes.ToList().Find(AddressOf DTL_Collect_Contradiction_A_DetailAccount_Type)
                Dim ContradictionID As Integer = DTL_Collect_Contradiction.PK_And_DetailAccountType_ID

                Dim Prereceived As Integer = 0
                If CB_Prereceived.Checked = True Then
                    Prereceived = A_DetailAccountTypes.ToList().Find(AddressOf Prereceived_A_DetailAccount_Type).PK_And_DetailAccountType_ID
                End If
                Dim Deposite As Integer = 0
                If CB_InsuranceDeposite.Checked = True Then
                    Dim DTL_Deposite As A_DetailAccountType = A_DetailAccountTypes.ToList().Find(AddressOf DTL_Collect_Deposite_A_DetailAccount_Type)
                    Deposite = DTL_Deposite.PK_And_DetailAccountType_ID
                End If

                DepositeClause = " AND T_DetailAccountFacture.FactureDate<=" & DateFIn & " AND (T_DetailAccountFacture.FactureType_ID=" & ContradictionID & " OR T_DetailAccountFacture.FactureType_ID=" & Prereceived & " OR T_DetailAccountFacture.FactureType_ID=" & Deposite & ")"

                DT_Treasury = CType(PrintAggregateFactureTreasury("" & DepositeClause & "" & SelectColumns & "" & StaffClause & "" & BankClause & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "" & DateFIn & " AND (T_DetailAccountFacture.FactureType_ID=" & ContradictionID & "" & SumBankClause & "", True, True, True, 60UI, False, True), DataTable)

            ElseIf CB_Aggregate_Treasury.Checked = True And CB_BankAccount.Checked = True Then

                Dim OrderBanck As String = "ORDER BY PayDone,RegDateDTL"

                If RB_ALL.Checked = True Then
                    DateType = "PayDateTP"
                    WhereClause = " AND FK_And_DetailAccountType_ID=" & 1 & " OR FK_And_DetailAccountType_ID=" & 3 & "" & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & ")"
                    DateType = "PayDateTP"
                    WhereClause &= "" & 4 & "" & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & ")"
                    DateType = "DueDate"
                    WhereClause &= "" & 2 & "" & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & ""
                    DT_Treasury = CType(PrintAggregateFactureTreasury("" & OrderBanck & "" & SelectColumns & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & "", True, True, True, 60UI, False, True), DataTable)
                ElseIf RB_Bank.Checked = True Then
                    DateType = "DueDate"
                    DT_Treasury = CType(PrintAggregateFactureTreasury("" & OrderBanck & "" & SelectColumns & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "", True, True, True, 60UI, False, True), DataTable)
                ElseIf RB_Cheque.Checked = True Then
                    WhereClause = " AND (FK_And_DetailAccountType_ID=" & 1 & " OR FK_And_DetailAccountType_ID=" & 3 & ")"
                    DateType = "PayDateTP"
                    DT_Treasury = CType(PrintAggregateFactureTreasury("" & OrderBanck & "" & SelectColumns & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "", True, True, True, 60UI, False, True), DataTable)
                ElseIf RB_Credit.Checked = True Then
                    WhereClause = " AND (FK_And_DetailAccountType_ID=" & 4 & " OR FK_And_DetailAccountType_ID=" & 3 & ")"
                    DateType = "PayDate"
                    DT_Treasury = CType(PrintAggregateFactureTreasury("" & OrderBanck & "" & SelectColumns & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "", True, True, True, 60UI, False, True), DataTable)
                End If

            ElseIf CB_Aggregate_Treasury.Checked = True Then

                Dim DTL_Collect_Facture As A_DetailAccountType = A_DetailAccountTypes.ToList().Find(AddressOf DTL_Collect_Facture_A_DetailAccount_Type)
                Dim FactureID As Integer = DTL_Collect_Facture.PK_And_DetailAccountType_ID

                DepositeClause = " AND T_DetailAccountFacture.FactureDate<=" & DateFIn & " AND (T_DetailAccountFacture.FactureType_ID=" & FactureID & ")"

                DT_Treasury = CType(PrintAggregateFactureTreasury("" & DepositeClause & "" & SelectColumns & "" & StaffClause & "" & BankClause & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "", True, True, True, 60UI, False, True), DataTable)

            Else
                Dim FactureJoin As String = "LEFT OUTER JOIN (SELECT FK_DetailAccountFacture_ID,FK_DetailAccountToBank_ID FROM T_DetailAccountToFacture WHERE FK_DetailAccountToBank_ID IS NOT NULL) AS T_Facture ON T_DetailAccountToBank.PK_And_DetailAccountToBank_ID=T_Facture.FK_DetailAccountToBank_ID "

                DT_Treasury = CType(PrintAggregateFactureTreasury("" & FactureJoin & "" & SelectColumns & "" & StaffClause & "" & BankClause & "" & If(RBRecievable.Checked, 1, 0) & WhereClause & " AND " & DateType & ">=" & DateDEB & " AND " & DateType & "<=" & DateFIn & "" & FactureJoin & "" & SumBankClause & "", True, True, True, 60UI, False, True), DataTable)

            End If
            '================================================================================The Amounts are updated at this step===================================================================================:
            Dim Amount As Long = 0
            Dim AmountFacture As Long = 0
            Dim AmountNumber As Long = 0

            Dim RowAmount As System.Data.DataRow

            For i As Integer = 0 To DT_Treasury.Rows.Count - 1
                Amount += If(DT_Treasury.Rows(i).Item("T1") Is DBNull.Value, 0, DT_Treasury.Rows(i).Item("T1"))

                AmountFacture += If(DT_Treasury.Rows(i).Item("") Is DBNull.Value, 0, DT_Treasury.Rows(i).Item(""))

                If CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked Then
                    AmountNumber += If(DT_Treasury.Rows(i).Item("") Is DBNull.Value, 0, DT_Treasury.Rows(i).Item(""))
                End If
            Next

            RowAmount = DT_Treasury.NewRow
            RowAmount.Item("T1") = Amount
            RowAmount.Item("") = AmountFacture
            If CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked Then
                RowAmount.Item("") = AmountNumber
            End If
            RowAmount.Item("") = DBNull.Value
            DT_Treasury.Rows.Add(RowAmount)
            DT_Treasury.DefaultView.Sort = ""

            DGV_Treasury.DataSource = DT_Treasury
            LB_Search.Visible = False

            If CB_Aggregate_Treasury.Checked = False And CB_BankAccount.Checked = False _
                And CB_Contradiction.Checked = False And CB_OfficialNumber_Treasury.Checked = False Then
                Add_Facture_SA_Name_Treasury_ToGrid()
            End If

        Catch ex As Exception
            ex.Source = ""
            LogError(ex, True)

        End Try

    End Sub

End Class
End Namespace
