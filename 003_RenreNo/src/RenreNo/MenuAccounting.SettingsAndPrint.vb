' Event handlers for a partial accounting form: date syncing, a yearly transfer query, saving a
' per-year print default, and printing grids. Dates are packed integers in yyyymmdd form, so year,
' month and day come from integer division and Mod. The print handler picks whichever grid is
' visible and builds its title from the visible filter combos. After printing, it restores that
' grid's order from the shared SortedColumn/SortedOrder arrays. Those arrays must be filled before
' any print click, because they are indexed by grid.
Imports System.ComponentModel

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexed by the print handler's mysort: 0 main inventory, 1 inventory, 2 stuff, 3 report.
    ''' Both arrays need at least four slots. A Nothing column means there is no saved sort for that
    ''' grid.
    ''' </summary>
    Private SortedColumn As String()
    Private SortedOrder As ListSortDirection()

    Private Sub CBToday_CheckedChanged(sender As Object, e As EventArgs) Handles CBToday.CheckedChanged
        ' Sender is typed Object, so Name is resolved late-bound at run time.
        If sender.Name = CBToday.Name Then
            If CBToday.Checked = True Then

                ' Example: SelectedDate 14030215 gives 14030215 \ 10000 = 1403, (14030215 \ 100)
                ' Mod 100 = 2, and 14030215 Mod 100 = 15. Items are matched as strings, so the
                ' combos must hold unpadded text such as "2", not "02".
                YEARCOMBOS.SelectedItem = (SelectedDate \ 10000).ToString
                MONTHCOMBOS.SelectedItem = ((SelectedDate \ 100) Mod 100).ToString
                DAYCOMBOS.SelectedItem = (SelectedDate Mod 100).ToString
            Else
                ' Unchecking moves the end time to the last minute of the day, 23:59.
                HourF.Value = 23
                MinF.Value = 59

            End If

        End If

    End Sub

    Private Sub Butt_TransfereTreasury_Click(sender As Object, e As EventArgs) Handles Butt_TransfereTreasury.Click

        Dim myDta As DataTable
        ' (CurrentDate \ 10000) * 10000 zeroes month and day, e.g. 14030215 becomes 14030000.
        ' Every factor dated in the current year or later therefore passes.
        myDta = AccessTabelSQL(_Tran_Price_Factor & " Where FactorDate>=" & (CurrentDate \ 10000) * 10000, True, True, True, 30UI, False, True)
        ' The dialog form is closed before its inner grid is rebound and shown again modally.
        Report.DGV.Close()
        Report.DGV.DGV.DataSource = myDta

        ' The follow-up query runs only when the dialog is confirmed with OK.
        If Report.DGV.ShowDialog = DialogResult.OK Then
            AccessTabelSQL(_Tran_Price_Factor & " Where FactorDate>=" & (CurrentDate \ 10000) * 10000 + 101 & " AND FactorDate<=" & (CurrentDate \ 10000) * 10000, True, True, True, 30UI, False, True)

        End If

    End Sub

    Private Sub Butt_Save_Settings_Click(sender As Button, e As EventArgs) Handles Butt_Save_Settings.Click
        If sender.Name = Butt_Save_Settings.Name Then
            ' The year default row is keyed on the selected year. No row means insert; an existing
            ' row means update with the fiscal year chosen in CB_FiscalYear.
            Dim TD As DataTable = AccessTabelSQL(_PrintSetting_YearDefault & SelectedDate \ 10000, True, True, True, 30UI, False, True)
            If TD.Rows.Count = 0 Then
                ' With the second argument False, the call's result is used as a success flag that
                ' picks the message.
                If AccessTabelSQL(_PrintSetting_Insert_YearDefault & SelectedDate \ 10000 & _Co & CB_FiscalYear.SelectedValue & _Parentr, False, True, True, 30UI, False, True) Then
                    MsgBox(_SaveSettings, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, _AddNewData)
                Else
                    MsgBox(_Error_Sql, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, _Error)
                End If
            Else
                If AccessTabelSQL(_PrintSetting_UPEdit_YearDefault & CB_FiscalYear.SelectedValue & _WherePrint_Setting & SelectedDate \ 10000, False, True, True, 30UI, False, True) Then
                    MsgBox(_SaveSettings, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, _AddNewData)
                Else
                    MsgBox(_Error_Sql, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, _Error)
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' One handler serves three buttons; sender.Name chooses between printing the visible inventory
    ''' grid and printing a freshly loaded coding table.
    ''' </summary>
    Private Sub Butt_Print_Inventory_Click(sender As Button, e As EventArgs) Handles Butt_Print_Inventory.Click, PrintCodingButt.Click, PrintDetailAccountButt.Click

        If sender.Name = Butt_Print_Inventory.Name Then
            ' F is the number of title rows passed to the printer: 1 by default, 0 for the stuff
            ' grid.
            Dim DGV As New DataGridView, FM As New Form, F As Integer = 1
            Dim mysort As Integer
            FM = New Form
            FM.Controls.Add(DGV)

            ' The grids are tested in this order and the first visible one wins. If none is
            ' visible, the new empty grid is printed with mysort 0.
            If DGV_Report.Visible = True Then
                DGV = DGV_Report
                mysort = 3
            ElseIf DGV_MainInventory.Visible = True Then
                DGV = DGV_MainInventory
                mysort = 0
            ElseIf DGV_Inventory.Visible = True Then
                DGV = DGV_Inventory
                mysort = 1

            ElseIf DGV_Stuff.Visible = True Then
                DGV = DGV_Stuff
                F = 0
                mysort = 2

            End If

            ' Copies the first data row into a new row, removes the original and appends the copy,
            ' moving it to the end. This needs a DataTable source with at least one row.
            If F = 1 Then
                Dim DT As DataTable = DGV.DataSource
                Dim ROWS = DT.NewRow
                For i As Integer = 0 To DT.Columns.Count - 1

                    ROWS(i) = DT.Rows(0)(i)
                Next
                DT.Rows.RemoveAt(0)
                DT.Rows.Add(ROWS)

                DGV.DataSource = DT
            End If


            Dim PrintReports As New LanviRa.PrintDGVCopy(Font_BZ_CBC_Lotus_01, Font_BZ_CBC_Lotus_01, "Za Zalririx")
            PrintReports.Logo = MyCompany.CompanyLogo

            PrintReports.Facture_Ima = MyCompany.Facture_Ima
            PrintReports.Facture_Ima_Off = MyCompany.Facture_Ima_Off
            PrintReports.LogoLocation = 22

            PrintReports.PrintTitle = _Inventory


            ' A filter adds its text to the title only when it is visible and has a real
            ' selection, not Nothing or DBNull.
            If CBStoreType.Visible = True AndAlso CBStoreType.SelectedValue IsNot DBNull.Value AndAlso CBStoreType.SelectedValue IsNot Nothing Then
                PrintReports.PrintTitle &= _DialServeProductName & CBStoreType.Text
            End If


            If CBStoreInventory.Visible = True AndAlso CBStoreInventory.SelectedValue IsNot DBNull.Value AndAlso CBStoreInventory.SelectedValue IsNot Nothing Then
                PrintReports.PrintTitle &= _DialServeProductName & CBStoreInventory.Text
            End If


            If CBIngredientType.Visible = True AndAlso CBIngredientType.SelectedValue IsNot DBNull.Value AndAlso CBIngredientType.SelectedValue IsNot Nothing Then
                PrintReports.PrintTitle &= "  :  " & CBIngredientType.Text
            End If

            If Lb_Topic.Visible = True AndAlso Lb_Topic.Text <> "" Then
                PrintReports.PrintTitle &= "  :  " & Lb_Topic.Text

            End If


            ' Right-side header shows the from date over the to date; the from month uses
            ' SelectedItem while the other parts use Text.
            PrintReports.PrintTextRight = "تاریخ    " & CB_Year_Inventory_I.Text & "   " & CB_Month_Inventory_I.SelectedItem & "   " & CB_Day_Inventory_I.Text & vbCrLf & "تا" & "     " & CB_Year_Inventory.Text & "   " & CB_Month_Inventory.Text & "   " & CB_Day_Inventory.Text & vbCrLf

            PrintReports.AutoHeight = True   'اتو هایت به صورتی است که در صورتی که یک سطر طولانی شود آن را میبرد به سطر پایین
            PrintReports.FastPrint = False
            PrintReports.ColumnCount = DGV.Columns.Count - 1

            PrintReports.NewFontRows = New Font(Font_BZ_CBC_Lotus_01, 10, FontStyle.Regular)
            PrintReports.TitleRowCount = F
            PrintReports.PrintTheDataGridView(DGV, Nothing)
            ' Printing leaves the grid's order changed, so the saved column and direction for this
            ' grid are reapplied. The report grid with no saved sort is rebuilt through SearchCost
            ' instead.
            If SortedColumn(mysort) IsNot Nothing Then
                DGV.Sort(DGV.Columns(SortedColumn(mysort)), SortedOrder(mysort))

            ElseIf DGV_Report.Visible = True Then
                SearchCost(Butt_SearchCost, Nothing)
            End If
        Else
            Dim DT As DataTable
            If sender.Name = PrintCodingButt.Name Then

                DT = AccessTabelSQL(_Print_AcTabel, True, True, True, 30UI, False, True)

            ElseIf sender.Name = PrintDetailAccountButt.Name Then

                DT = AccessTabelSQL(_Print_Tafsili, True, True, True, 30UI, False, True)

            End If

            ' Only the first two columns are renamed for headers, so the query must return at
            ' least two.
            DT.Columns(0).ColumnName = _CodingColumnName
            DT.Columns(1).ColumnName = "شرح اسناد و حساب ها"

            Dim DGV As New DataGridView
            DGV.RowHeadersVisible = False
            ' The temporary grid is bound to the table while hosted on a form that is never shown.
            Dim FM As New Form
            FM = New Form
            FM.Controls.Add(DGV)
            DGV.DataSource = DT

            Dim PrintReports As New LanviRa.PrintDGVCopy(Font_BZ_CBC_Lotus_01, Font_BZ_CBC_Lotus_01, "Za Zalririx")
            PrintReports.Logo = MyCompany.CompanyLogo

            PrintReports.Facture_Ima = MyCompany.Facture_Ima
            PrintReports.Facture_Ima_Off = MyCompany.Facture_Ima_Off

            PrintReports.FastPrint = False
            PrintReports.ColumnCount = DT.Columns.Count - 1


            PrintReports.PrintTheDataGridView(DGV, Nothing)


        End If
    End Sub

    ''' <summary>
    ''' Ten buttons are wired here and the handler body runs no code.
    ''' </summary>
    Private Sub ConvertBuyingGoodtoInventory_Click(sender As Object, e As EventArgs) Handles _
        ConvertBuyingGoodtoInventory.Click,
        Butt_IncomExpense.Click, DepreciationButt.Click, SaveTaxButt.Click,
        ClosingAccountButt.Click, OpenningAccountButt.Click, Butt_Cost.Click, Butt_WarehouseFlow.Click, Butt_ProduceDoc.Click, Butt_Payroll.Click
    End Sub

End Class
End Namespace
