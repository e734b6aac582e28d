' Handles the add-invoice button of the accounting form. It checks the chosen invoice type, then
' settles the invoice date: for refund invoices it asks for one through the shared input dialog,
' otherwise it checks the selected year and month. It then hosts a new SelectedFacture form inside
' its own tab. Row_List_ID is handed to that form, and both row lists are emptied after the tab is
' opened or refused, and after a type or date-dialog failure.
Imports NorberiaUtils
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to each new invoice form as its AmountAccess setting.
    ''' </summary>
    Dim IsAllowedToAccess As Boolean
    ''' <summary>
    ''' Row IDs handed to the next invoice form; replaced by an empty list after each attempt.
    ''' </summary>
    Dim Row_List_ID As List(Of String)
    Dim Associated_Rows As List(Of DataGridViewRow)

    Private Sub AddFactureButt_Click(sender As Object, e As EventArgs) Handles AddFactureButt.Click
        ' Only an Integer SelectedValue is accepted; Nothing or DBNull, as when no type is chosen,
        ' is rejected before any form is built.
        If Not (Not CBFactoreType.SelectedValue Is Nothing AndAlso Not CBFactoreType.SelectedValue Is System.DBNull.Value AndAlso TypeOf CBFactoreType.SelectedValue Is Integer) Then
            MsgBox(My.Resources.Invalid_code, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
            Row_List_ID = New List(Of String)()
            Associated_Rows = New List(Of DataGridViewRow)()
            Exit Sub
        End If
        Dim Transfering_Facture As New SelectedFacture

        Transfering_Facture.AmountAccess = IsAllowedToAccess

        If e IsNot Nothing Then Du = Nothing
        Du.FactoreTypeID = CBFactoreType.SelectedValue

        Transfering_Facture.FactoreTypeID = CBFactoreType.SelectedValue
        Transfering_Facture.TDiscountTxt.Text = 0
        Transfering_Facture.FactureDate = SelectedDate

            If IsOldFacture(My.Resources.Refund_Facture) Then
                MNUDLG.InputDlg.Close()
                With MNUDLG.InputDlg
                    .Text = My.Resources.Choose_Date
                    .Label23.Visible = False
                    .Label24.Visible = True
                    .LbBankID.Visible = False
                    .Panel_Date.Visible = True
                    .CB_Initial_Day.Visible = True
                    .CB_Initial_Month.Visible = True
                    .CB_Initial_Year.Visible = True
                    .CB_Initial_Year.Enabled = False
                    ' SelectedDate is used as a yyyymmdd integer, so integer division by 10000
                    ' leaves the year, which the user cannot change.
                    .CB_Initial_Year.SelectedItem = SelectedDate \ 10000
                    .CBBankID.Visible = False
                    .InputTxt.Visible = False
                    ' SelectedDate \ 100 is its year-month. When that reaches Final_YearMonth, the
                    ' default becomes the last day of that month: months 1-6 get 31, months 7-11
                    ' get 30 and month 12 gets 29, so a month part of 8 gives day 30.
                    If SelectedDate \ 100 < Final_YearMonth Then
                        .Defualt_Date = SelectedDate
                    Else
                        .Defualt_Date = Final_YearMonth * 100 + If(Final_YearMonth Mod 100 < 12, If(Final_YearMonth Mod 100 < 7, 31, 30), 29)
                    End If
                    .InputLb.Text = My.Resources.Refund_Facture_Date
                End With
                Do
                    ' Keeps showing the dialog until a numeric month and day are chosen; any
                    ' result other than OK abandons the invoice.
                    If MNUDLG.InputDlg.ShowDialog() = DialogResult.OK Then
                        If IsNumeric(MNUDLG.InputDlg.CB_Initial_Month.SelectedItem) And IsNumeric(MNUDLG.InputDlg.CB_Initial_Day.SelectedItem) Then
                            ' The date is built by joining the year with the chosen month and day
                            ' items as text, then assigned to FactureDate.
                            Transfering_Facture.FactureDate = SelectedDate \ 10000 & MNUDLG.InputDlg.CB_Initial_Month.SelectedItem & MNUDLG.InputDlg.CB_Initial_Day.SelectedItem
                            Exit Do
                        Else
                            MsgBox(My.Resources.Wrong_Refund_Format, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
                        End If
                    Else
                        Row_List_ID = New List(Of String)()
                        Associated_Rows = New List(Of DataGridViewRow)()
                        Exit Sub
                    End If
                Loop
            Else
                ' Non-refund invoices must fall between Initial_YearMonth and Final_YearMonth,
                ' compared as year*100+month.
                If (YEARCOMBOS.SelectedItem * 100 + MONTHCOMBOS.SelectedItem < Initial_YearMonth) Or (YEARCOMBOS.SelectedItem * 100 + MONTHCOMBOS.SelectedItem > Final_YearMonth) Then
                    MsgBox(My.Resources.Wrong_facture_Month, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
                    Exit Sub
                End If
            End If

            Dim IsSuccededToPass As Boolean = True
            Transfering_Facture.AmountAccess = IsAllowedToAccess
            ' A form must stop being top-level before it can be added to a TabPage's Controls.
            Transfering_Facture.TopLevel = False
            Transfering_Facture.TopMost = True
            Transfering_Facture.Location = New Point(0, 50)
            Transfering_Facture.FormBorderStyle = FormBorderStyle.None
            Transfering_Facture.Row_List_ID = Row_List_ID
            Transfering_Facture.Show()
            Dim Newtp As New TabPage()

            Newtp.Text = My.Resources.The_Facture & CBFactoreType.Text & " "
            ' The tab key mixes slip number and type: & binds after the arithmetic, so slip 57
            ' with type 3 gives "Ord573".
            Newtp.Name = "Ord" & Du.Payroll_Slip_No * 10L + Transfering_Facture.FactoreTypeID

            Transfering_Facture.Parent_Tab = Newtp
            ' A tab with the same key means this invoice is already open, so that tab is focused
            ' and the unused form and page are disposed.
            If TabControl_Factures.TabPages.IndexOfKey(Newtp.Name) > -1 Then
                MsgBox(My.Resources.SelectedFactureExist, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources.Important_message)
                TabControl_Factures.SelectedIndex = TabControl_Factures.TabPages.IndexOfKey(Newtp.Name)
                Transfering_Facture.Dispose()
                Newtp.Dispose()

            Else
                Newtp.Controls.Add(Transfering_Facture)
                TabControl_Factures.TabPages.Add(Newtp)
                Transfering_Facture.Dock = DockStyle.Fill
                TabControl_Factures.SelectedTab = Newtp

            End If
        ' Keeps the search label above the tab control after a tab is added or selected.
        LB_Search.BringToFront()
        Row_List_ID = New List(Of String)()
        Associated_Rows = New List(Of DataGridViewRow)()

    End Sub


End Class
End Namespace
