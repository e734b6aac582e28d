' Event handlers for the payroll form's wage and contract grids. The timer prints the wage grid
' and then re-sorts it. A data-source change feeds the same freeze-and-sort step that binding
' completion runs. Showing the contract grid, or closing the MDI child, refreshes the contract
' grid from the selected year and restores its buttons. Cost-center changes rerun the month
' handler so the data reloads.
Imports SergeUtils
Imports RenreNo.Class_Serge1
Imports LanviRa
Imports System.Threading
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    Dim style As DataGridViewCellStyle
    Private Printing_IsStarted As Boolean
    Dim FreezeFirstRowOnBind As Boolean

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping first makes each tick print only once, until something restarts the timer.
        Timer1.Stop()
        Timer1.Enabled = False
        Dim Prn_DGV As New PrintDGVCopy(S(118482), S(118482), S(5164))
        Prn_DGV.Logo = frmMain.MySetup1.Facturation.Logo_Bedrin
        Prn_DGV.Facture_Ima = frmMain.MySetup1.Facturation.Facture_Ima
        Prn_DGV.Facture_Ima_Off = frmMain.MySetup1.Facturation.Facture_Ima_Off
        Dim Sugerr As String = frmMain.MySetup1.Facturation.MmetColor_F
        Dim cnt As Integer = 0
        With DGV_Wages
            ' Only visible columns count, so the printed column count matches what the user sees.
            For I As Integer = 0 To .Columns.Count - 1
                If .Columns.Item(I).Visible = True Then cnt = cnt + 1
            Next I
            Prn_DGV.FastPrint = False
            Prn_DGV.ColumnCount = cnt
            Prn_DGV.TitleRowCount = 1
            Prn_DGV.PrintTheDataGridView(DGV_Wages, Nothing)
            ' Clearing the flag after printing lets another print start.
            Printing_IsStarted = False
            ' Printing leaves the grid sorted descending by RadifCol, the reverse of the ascending
            ' order set after binding.
            DGV_Wages.Sort(DGV_Wages.Columns(RadifCol.Name), System.ComponentModel.ListSortDirection.Descending)
        End With
    End Sub
    Private Sub DGV_Wages_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DGV_Wages.DataBindingComplete

        Try
            ' FreezeFirstRowOnBind is cleared only when there is more than one row. A bind with one row or none
            ' leaves it set for the next bind.
            If FreezeFirstRowOnBind = True Then
                If DGV_Wages.Rows.Count > 1 Then
                    DGV_Wages.Rows.Item(0).Frozen = True
                    ' Row 0 is frozen before the sort, and the style then goes to whichever row
                    ' sorts first by RadifCol.
                    DGV_Wages.Sort(DGV_Wages.Columns(RadifCol.Name), System.ComponentModel.ListSortDirection.Ascending)
                    DGV_Wages.Rows(0).DefaultCellStyle = style
                    FreezeFirstRowOnBind = False
                End If
            End If

        Catch ex As Exception
            ExceptionMsg(ex, True)
        End Try
    End Sub
    Private Sub Butt_Show_Click(sender As Object, e As EventArgs) Handles Butt_Show.Click
        If DGV_Contract.Visible = True Then
            DGV_Contract.Visible = False
            Butt_Show.Text = S(597376)
        Else
            DGV_Contract.Visible = True
            ' Reuses the close handler to reload the contract grid and show its buttons; lines
            ' below then match the buttons to the grid's visibility.
            MenuPayroll_FormClosed(Nothing, Nothing)
            Butt_Show.Text = S(218745)
        End If
        Butt_ExcelExport_C.Visible = DGV_Contract.Visible
        Butt_ColSelect_C.Visible = DGV_Contract.Visible
        Butt_Print_C.Visible = DGV_Contract.Visible
        Butt_Show.Visible = True
    End Sub
    ''' <summary>
    ''' Both cost-center combos route through the month handler with CB_Month as sender, so any
    ''' filter change reloads data the same way.
    ''' </summary>
    Private Sub CB_CostCenter_SelectedValueChanged(sender As ComboBox, e As EventArgs) Handles CB_CostCenter.SelectedValueChanged, CB_HeadlineCostCenter.SelectedValueChanged
        CB_Month_SelectedIndexChanged(CB_Month, Nothing)
    End Sub
    Private Sub Butt_Save_EmailSetting_Click(sender As Object, e As EventArgs) Handles Butt_Save_EmailSetting.Click
        If Execute(S(634882) & NUD_LeaveHuorseInYear.Value & S(634983), False, True, True, 30, False, True) Then
            ' The form-level value changes only when Execute reports success, so a failed save
            ' keeps the old hours.
            LeaveHoursInYear = NUD_LeaveHuorseInYear.Value
            Dim Answer As MsgBoxResult = MsgBox(S(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, S(3726))
        Else
            MsgBox(S(610809), MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, S(3478))
        End If
    End Sub
    Private Sub DGV_Wages_DataSourceChanged(sender As Object, e As EventArgs) Handles DGV_Wages.DataSourceChanged, DGV_Wages.DataMemberChanged
        ' The binding handler ignores its arguments, so passing Nothing is enough to rerun the
        ' freeze-and-sort step on source or member changes.
        DGV_Wages_DataBindingComplete(Nothing, Nothing)
    End Sub
    Private Sub DGV_Contract_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV_Contract.DataError
        Dim result As MsgBoxResult = MsgBox(e.RowIndex & S(3485) & e.ColumnIndex & S(3485) & e.Context & S(3485) & DGV_Contract.Columns(e.ColumnIndex).Name)
        ' Cancelling after the message stops the grid from raising its own error for the same
        ' cell.
        e.Cancel = True
    End Sub
    Private Sub MenuPayroll_FormClosed(sender As Object, e As FormClosedEventArgs) Handles NewMDIChild.FormClosed
        Butt_ExcelExport_C.Visible = True
        Butt_ColSelect_C.Visible = True
        Butt_Print_C.Visible = True
        DGV_Contract.Visible = True
        Butt_Show.Visible = True
        ' Reloads the contract grid for SelectedYear whenever a child closes or the grid is shown.
        DGV_Contract.DataSource = Execute(S(635026) & SelectedYear, True, True, True, 30, False, True)
    End Sub
End Class
End Namespace
