' Drives the accounting menu's side buttons. A click greys all nine buttons, highlights the
' clicked one, and either switches TabControl1 to that button's page or, if the page is already
' selected and sits first, calls Close_Tab. The balance and profit-and-loss buttons embed a
' borderless BalanceSheet form in a fixed tab on first click, tracked by two flags. A right mouse
' press on those buttons adds an extra numbered tab holding its own BalanceSheet. The
' column-select buttons run a shared dialog and save the chosen grid layout into MySetting.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True once TabPage_Balance has its embedded BalanceSheet. Nothing here resets it, so
    ''' every later click only reselects the page.
    ''' </summary>
    Dim Click_Balance As Boolean
    Dim Click_ProfitandLoss As Boolean

    ''' <summary>
    ''' Runs on every MouseDown but acts only for the right button. Each right press adds one more
    ''' BalanceSheet tab to TabControl_Balance. The tab's Name is a prefix plus TabCount + 1, so
    ''' with two tabs present the new one ends in 3.
    ''' </summary>
    Private Sub Tabpage_closing(ByVal sender As Button, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BalanceButt.MouseDown, ProfitandLossButt.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim Balance_SheetFrm As New BalanceSheet
            With Balance_SheetFrm
                ' A Form must have TopLevel set to False before it can be added as a child
                ' control; Controls.Add throws otherwise.
                .TopLevel = False
                .TopMost = True
                .Location = New Point(0, 50)
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .Show()
                Dim Tab_New As New TabPage
                Tab_New.Name = vSEightThree & TabControl_Balance.TabCount + 1
                .Parent_Tab = Tab_New
                Tab_New.Controls.Add(Balance_SheetFrm)
                .Dock = DockStyle.Fill
                If sender.Name = BalanceButt.Name Then
                    ' Each report kind has its own counter, so titles are numbered separately. Two
                    ' balance tabs and then one profit-and-loss tab end in 1, 2 and 1.
                    Balance_Count += 1
                    Tab_New.Text = vSEightFour & Balance_Count
                    .RB_Balance.Checked = True
                ElseIf sender.Name = ProfitandLossButt.Name Then
                    CostBenefit_Cont += 1
                    Tab_New.Text = vSEightSix & CostBenefit_Cont
                    .RB_ProfitandLoss.Checked = True
                End If
                ' The tab is added and selected only after the form is inside it, so it appears
                ' already filled.
                TabControl_Balance.TabPages.Add(Tab_New)
                TabControl_Balance.SelectedTab = Tab_New
            End With
        End If
    End Sub

    Public Sub Butt_Click(ByVal sender As Button, ByVal e As System.EventArgs) Handles BalanceButt.Click, Butt_Doc.Click, Butt_Warehousing.Click, ChequeButt.Click, CodingsButt.Click, ConvertButt.Click, FactureButt.Click, PrimarySettingButt.Click, ProfitandLossButt.Click

        ' Lists every button this handler is wired to, so the reset loop reaches each one.
        Dim Buttons() As Button = {CodingsButt, BalanceButt, ProfitandLossButt, Butt_Doc, FactureButt, ChequeButt, Butt_Warehousing, ConvertButt, PrimarySettingButt}

        For Each Butt As Button In Buttons
            Butt.BackColor = Color.FromArgb(CByte(255), CByte(224), CByte(224), CByte(224))
        Next
        ' All buttons are reset to grey (224), then only the sender gets the lighter 250 shade.
        sender.BackColor = Color.FromArgb(CByte(255), CByte(250), CByte(250), CByte(250))

        ' The handler tells buttons apart by Name string, not by object reference.
        If sender.Name = CodingsButt.Name Then
            TabControl1.SelectTab(TabCodings)

        ElseIf sender.Name = BalanceButt.Name Then
            TabControl1.SelectTab(TabPage_BalanceCostBenefit)
            ' The form is built only on the first click. Butt_Close is hidden on these built-in
            ' pages, while tabs created by a right click keep theirs.
            If Click_Balance = False Then
                Dim Balance_SheetFrm As New BalanceSheet
                With Balance_SheetFrm
                    .TopLevel = False
                    .TopMost = True
                    .Location = New Point(0, 50)
                    .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    .Show()
                    .Parent_Tab = TabPage_Balance
                    .Dock = DockStyle.Fill
                    .RB_Balance.Checked = True
                    .Butt_Close.Visible = False
                End With
                TabPage_Balance.Controls.Add(Balance_SheetFrm)
                Click_Balance = True
                TabControl_Balance.SelectedTab = TabPage_Balance
                TabControl_Balance.SelectTab(TabPage_Balance)
            Else
                ' Later clicks reselect the page only when TabCount is 2, which is when no
                ' right-click tabs exist. If extra tabs exist, the current selection is kept.
                If TabControl_Balance.TabCount = 2 Then
                    TabControl_Balance.SelectTab(TabPage_Balance)
                End If
            End If
            ' Last_Butt is set only by the two report buttons.
            Last_Butt = sender

        ElseIf sender.Name = ProfitandLossButt.Name Then
            TabControl1.SelectTab(TabPage_BalanceCostBenefit)
            If Click_ProfitandLoss = False Then
                TabControl1.SelectTab(TabPage_BalanceCostBenefit)
                Dim Balance_SheetFrm As New BalanceSheet
                With Balance_SheetFrm
                    .TopLevel = False
                    .TopMost = True
                    .Location = New Point(0, 50)
                    .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    .Show()
                    .Parent_Tab = TabPage_CostBenefit
                    .Dock = DockStyle.Fill
                    .RB_ProfitandLoss.Checked = True
                    .Butt_Close.Visible = False
                End With
                TabPage_CostBenefit.Controls.Add(Balance_SheetFrm)
                Click_ProfitandLoss = True
                ' The final call wins, so TabPage_CostBenefit ends up selected.
                TabControl_Balance.SelectedTab = TabPage_Balance
                TabControl_Balance.SelectTab(TabPage_CostBenefit)
            Else
                If TabControl_Balance.TabCount = 2 Then
                    TabControl_Balance.SelectTab(TabPage_CostBenefit)
                End If
            End If
            Last_Butt = sender

        ElseIf sender.Name = FactureButt.Name Then
            ' Acts as a toggle. If Tab_Facture is both selected and at index 0, Close_Tab is
            ' called with Nothing as its event argument. Otherwise the page is just selected. The
            ' branches below follow the same pattern for their pages.
            If TabControl1.SelectedTab Is Tab_Facture AndAlso _
                TabControl1.TabPages(0).Name = Tab_Facture.Name Then
                Close_Tab(TabControl1, Nothing)
            Else
                TabControl1.SelectTab(Tab_Facture)
            End If

        ElseIf sender.Name = ChequeButt.Name Then
            If TabControl1.SelectedTab Is Tab_Treasury AndAlso _
                TabControl1.TabPages(0).Name = Tab_Treasury.Name Then
                Close_Tab(TabControl1, Nothing)
            Else
                TabControl1.SelectTab(Tab_Treasury)
            End If

        ElseIf sender.Name = ConvertButt.Name Then
            If TabControl1.SelectedTab Is TabConvert AndAlso _
                TabControl1.TabPages(0).Name = TabConvert.Name Then
                Close_Tab(TabControl1, Nothing)
            Else
                TabControl1.SelectTab(TabConvert)
            End If

        ElseIf sender.Name = PrimarySettingButt.Name Then
            If TabControl1.SelectedTab Is TabPrimarySetting AndAlso _
                TabControl1.TabPages(0).Name = TabPrimarySetting.Name Then
                Close_Tab(TabControl1, Nothing)
            Else
                TabControl1.SelectTab(TabPrimarySetting)
            End If

        ElseIf sender.Name = Butt_Warehousing.Name Then
            If TabControl1.SelectedTab Is TabWarehousing AndAlso _
                TabControl1.TabPages(0).Name = TabWarehousing.Name Then
                Close_Tab(TabControl1, Nothing)
            Else
                TabControl1.SelectTab(TabWarehousing)
            End If

        ElseIf sender.Name = Butt_Doc.Name Then
            If TabControl1.SelectedTab Is Tab_Doc AndAlso _
                TabControl1.TabPages(0).Name = Tab_Doc.Name Then
                Close_Tab(TabControl1, Nothing)
            Else
                TabControl1.SelectTab(Tab_Doc)
            End If
        End If

    End Sub

    Private Sub Butt_ColumnSelect_Click(ByVal sender As Button, ByVal e As System.EventArgs) Handles Butt_ColumnSelect.Click, Butt_ColumnSelectTreasury.Click

        ' The dialog form is shared. Closing it first means ShowDialog is not called on a form
        ' that is already visible, which would throw.
        ColumnSelectFrm_Search.Close()
        ' Each button gives the dialog its own grid. Settings are written only when the dialog
        ' returns OK.
        If sender.Name = Butt_ColumnSelect.Name Then
            ColumnSelectFrm_Search.DGV = DGV_Facture
            If ColumnSelectFrm_Search.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Invoice layouts are stored per invoice type at index SelectedValue - 1, so type
                ' value 1 uses slot 0. Treasury keeps a single layout instead.
                MySetting.Grid_DisplayIndexes_Menu_Facture(CBFactoreType.SelectedValue - 1) = ColumnSelectFrm_Search.Col_DisplayIndexes
                MySetting.Grid_Values_Menu_Facture(CBFactoreType.SelectedValue - 1) = ColumnSelectFrm_Search.Col_Values
                MySetting.Grid_Name_Menu_Facture(CBFactoreType.SelectedValue - 1) = ColumnSelectFrm_Search.Col_Name
                MySetting.Grid_Frozen_Menu_Facture(CBFactoreType.SelectedValue - 1) = ColumnSelectFrm_Search.Col_Frozen
                ' The field is then pointed at whatever grid the dialog holds after editing.
                DGV_Facture = ColumnSelectFrm_Search.DGV
            End If

        ElseIf sender.Name = Butt_ColumnSelectTreasury.Name Then
            ColumnSelectFrm_Search.DGV = DGV_Treasury
            If ColumnSelectFrm_Search.ShowDialog = Windows.Forms.DialogResult.OK Then
                MySetting.Grid_DisplayIndexes_Menu_Treasury = ColumnSelectFrm_Search.Col_DisplayIndexes
                MySetting.Grid_Values_Menu_Treasury = ColumnSelectFrm_Search.Col_Values
                MySetting.Grid_Name_Menu_Treasury = ColumnSelectFrm_Search.Col_Name
                MySetting.Grid_Frozen_Menu_Treasury = ColumnSelectFrm_Search.Col_Frozen
                DGV_Treasury = ColumnSelectFrm_Search.DGV
            End If
        End If

    End Sub

End Class
End Namespace
