' Clears document numbers for a range of months. The button handler first looks for accounting
' documents whose Account_ID begins with the year of SelectedDate. If any exist, it asks the user
' before deleting their item rows. It then blanks Account_ID and zeroes Account_Items_Line on
' every item whose ID falls between the start of Initial_YearMonth and the last day of
' Final_YearMonth. Each SQL call signals failure by returning False, and the handler then shows
' SGTM.NewErrorText.
Imports RenreNo.SergeUtils
Imports SergeUtils
Imports RenreNo.DataService
Imports System.ServiceModel
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.SqlClient
Imports CalraRel

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    Private Sub ResetDocNumberButt_Click(sender As Object, e As EventArgs) Handles ResetDocNumberButt.Click
        ' SelectedDate \ 10000 keeps the leading year digits (14030115 gives 1403), which are
        ' compared with the first four characters of Account_ID.
        Dim LastYearAccount_Data As DataTable = SGTM.SGTMSQLRunBackup("SELECT Account_ID FROM Accounting_Document Where LEFT(Account_ID,4)=" & SelectedDate \ 10000, True, True, True, 30UI, False, True)
        If LastYearAccount_Data.Rows.Count > 0 Then
            Dim LastYearAccounts As String = ""
            For a As Integer = 0 To LastYearAccount_Data.Rows.Count - 1
                ' Builds a comma-separated list of the matching IDs to show in the prompt.
                LastYearAccounts &= LastYearAccount_Data.Rows(a).Item(0) & " ,"
            Next
            If MsgBox("سند یا اسنادی برای سال مالی مذکور در دیتابیس وجود دارد و در صورت حذف شماره سند جدید تسویه سال اشتباه درج خواهد شد، در صورتی که سال مالی جدید تسویه شده است، تنها شماره سند اجزای سند سال جدید را حذف کنید شماره اسناد: " & vbCrLf & LastYearAccounts & vbCrLf & " آیا شماره اسناد جدید حذف گردد؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "حذف شماره اسناد سال مالی جدید") = MsgBoxResult.Yes Then
                ' Only the item rows of those documents are deleted; the document headers stay.
                If Not SGTM.SGTMSQLRunBackup("delete from Accounting_Document_Items Where Account_ID in (Select Account_ID From Accounting_Document WHERE LEFT(Account_ID,4)=" & SelectedDate \ 10000 & ")", False, True, True, 30UI, False, True) Then
                    MsgBox(SGTM.NewErrorText, MsgBoxStyle.Exclamation, "خطا")
                    Exit Sub
                End If
            Else
                ' Answering No aborts the whole reset, so the update below never runs.
                Exit Sub
            End If
        End If
        Dim Msgg As String
        ' Initial_YearMonth * 100 gives day 00 of the first month. The upper bound adds that
        ' month's last day: 31 for months 1-6, 30 for 7-11 and 29 for 12, so 140212 becomes
        ' 14021229. Both bounds are compared as strings.
        Msgg = "update Accounting_Document_Items set Account_ID = '' , Account_Items_Line= 0 where Account_ID >= '" & Initial_YearMonth * 100 & "' " & vbCrLf &
                    "and Account_ID <= '" & Final_YearMonth * 100 + If(Final_YearMonth Mod 100 < 12, If(Final_YearMonth Mod 100 < 7, 31, 30), 29) & "' "

        If SGTM.SGTMSQLRunBackup(Msgg, False, True, True, 1000UI, False, True) Then
            Dim res As MsgBoxResult = MsgBox("حذف با موفقیت انجام شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "OK")
        Else
            ' Nothing is rolled back here, so any item rows deleted above stay deleted.
            MsgBox(SGTM.NewErrorText, MsgBoxStyle.Exclamation, "خطا")
        End If
    End Sub

End Class
End Namespace
