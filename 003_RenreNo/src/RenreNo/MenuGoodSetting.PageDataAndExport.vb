' Loads and switches the data on the goods setting form, and exports a grid to a file. The three
' radio buttons pick goods, bespoke goods or ingredients. Each pick rebinds ListBox1, the CBGood
' combo and the DGVGood_Ingredient grid from commands passed to
' BasicFunctionClass.GetAllGoodCheckedDT. A command is built from a stored procedure name and
' arguments, each arrow placed after the STR_Object separator. CB_ChangePageData reloads the same
' controls from the combo's selected value, so it depends on CBGood being bound with STR_ID as its
' ValueMember. The navigation buttons switch tabs, and a timer closes the form once TabControl1
' has no tabs.
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both fields are only read here, as the first two arguments of the ingredient command; while
    ''' unassigned they are Nothing, which the &amp; operator joins as empty text.
    ''' </summary>
    Private BTN_Choosing As String
    Private BTN_Choosed As String


#Region "Event RB"
    ''' <summary>
    ''' Fetches two tables for the checked mode: TotalCost_dt binds CBGood and ListIngredient_dt
    ''' binds ListBox1. TotalCost_dt is then reused for the grid query. Errors go to GetErrors and
    ''' are not rethrown.
    ''' </summary>
    Private Sub RBRadioBut_ChangePageData(sender As RadioButton, e As EventArgs) Handles RBBespoken.CheckedChanged, RBGood.CheckedChanged, RBIngredient.CheckedChanged
        Try
            ' CheckedChanged fires for the button losing the check as well as the one gaining it,
            ' so this exit gives one reload per switch.
            If sender Is Nothing OrElse Not sender.Checked Then Exit Sub

            Dim TotalCost_dt As DataTable
            Dim ListIngredient_dt As DataTable

            If sender.Name = RBGood.Name Then

                ' Every fetch passes the same flags and 30UI; only the command text differs
                ' between modes.
                TotalCost_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD, True, True, True, 30UI, False, True)
                Lb_Good.Text = If(BasicFunctionClass.Main.CurrentLanguage = BasicFunctionClass.enumLanguage.KH, STR_KH_Good, STR_EN_Good)

                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_INGREDIENT, True, True, True, 30UI, False, True)

            ElseIf sender.Name = RBBespoken.Name Then

                TotalCost_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_BESPOKEN_GOOD, True, True, True, 30UI, False, True)
                Lb_Good.Text = STR_Bespoken

                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_INGREDIENT, True, True, True, 30UI, False, True)

            ElseIf sender.Name = RBIngredient.Name Then

                ' Gives the procedure name followed by five arguments: BTN_Choosing, BTN_Choosed,
                ' then "0" three times, each preceded by STR_Object.
                Dim Cmd As String = SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & BTN_Choosing & STR_Object & BTN_Choosed & STR_Object & "0" & STR_Object & "0" & STR_Object & "0"
                TotalCost_dt = BasicFunctionClass.GetAllGoodCheckedDT(Cmd, True, True, True, 30UI, False, True)
                Lb_Good.Text = If(BasicFunctionClass.Main.CurrentLanguage = BasicFunctionClass.enumLanguage.KH, STR_KH_Ingredient, STR_EN_Ingredient)

                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT, True, True, True, 30UI, False, True)

            End If

            'ListIngredient
            ListBox1.DataSource = ListIngredient_dt
            ListBox1.DisplayMember = STR_Name
            ListBox1.ValueMember = STR_ID

            CBGood.DataSource = TotalCost_dt
            CBGood.DisplayMember = STR_Name
            CBGood.ValueMember = STR_ID
            ' Setting DBNull leaves no item chosen, so the combo starts blank after every mode
            ' switch.
            CBGood.SelectedValue = DBNull.Value

            ' The grid query is chosen again from the checked state. Goods and bespoke send four
            ' arguments that differ only in the last one, "0" versus "1". Ingredient mode sends
            ' the bare procedure name.
            If RBGood.Checked = True Then
                TotalCost_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & "0" & STR_Object & "0" & STR_Object & "0" & STR_Object & "0", True, True, True, 30UI, False, True)
            ElseIf RBBespoken.Checked = True Then
                TotalCost_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & "0" & STR_Object & "0" & STR_Object & "0" & STR_Object & "1", True, True, True, 30UI, False, True)
            ElseIf RBIngredient.Checked = True Then
                TotalCost_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT, True, True, True, 30UI, False, True)
            End If
            DGVGood_Ingredient.DataSource = TotalCost_dt

            ' The total label is cleared because the grid now holds a different set of rows.
            TotalCostLb.Text = ""    'Good_Ingredient TotalCost

        Catch ex As Exception
            BasicFunctionClass.GetErrors(ex, True)
        End Try
    End Sub

#End Region

#Region "Event CB"
    Private Sub CB_ChangePageData(sender As ComboBox, e As EventArgs)
        Dim ListIngredient_dt As DataTable
        ' While a DataSource is being assigned, SelectedValue can still be the bound DataRowView
        ' rather than an ID, and this check skips those calls. Because And does not short-circuit,
        ' both sides are always evaluated.
        If sender.Text <> "" And TypeOf sender.SelectedValue Is DataRowView = False Then

            If RBGood.Checked Then
                ' All three branches build the same command, with the selected ID appended as
                ' text. If no radio button is checked, ListIngredient_dt stays Nothing.
                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & sender.SelectedValue, True, True, True, 30UI, False, True)
            ElseIf RBBespoken.Checked Then
                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & sender.SelectedValue, True, True, True, 30UI, False, True)
            ElseIf RBIngredient.Checked Then
                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & sender.SelectedValue, True, True, True, 30UI, False, True)
            End If

            CBGood.DataSource = ListIngredient_dt
            CBGood.DisplayMember = STR_Name
            CBGood.ValueMember = STR_ID
            ' Clearing the selection after rebinding keeps the combo from showing the first row as
            ' if the user had chosen it.
            CBGood.SelectedItem = Nothing

            If RBGood.Checked Then
                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & "0" & STR_Object & "0" & STR_Object & "0" & STR_Object & "0", True, True, True, 30UI, False, True)
            ElseIf RBBespoken.Checked Then
                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT & STR_Object & "0" & STR_Object & "0" & STR_Object & "0" & STR_Object & "1", True, True, True, 30UI, False, True)
            ElseIf RBIngredient.Checked Then
                ListIngredient_dt = BasicFunctionClass.GetAllGoodCheckedDT(SPCmdName.SP_GET_GOOD_INGREDIENT, True, True, True, 30UI, False, True)
            End If
            DGVGood_Ingredient.DataSource = ListIngredient_dt

            TotalCostLb.Text = ""    'Good_Ingredient TotalCost
        End If
        ' The search label is hidden on every call, including when the guard skips the reload.
        LB_Search.Visible = False
    End Sub

#End Region
    ''' <summary>
    ''' Resets all nine navigation buttons to grey (224) and marks the clicked one lighter (250). It
    ''' then picks the matching tab by comparing control names, so only these buttons select a tab.
    ''' </summary>
    Private Sub ChangeValue(sender As Button, e As EventArgs) Handles BespokenButt.Click, GoodIngredientButt.Click, GoodTypesButt.Click, GoodsButt.Click, IngredientsButt.Click, PackageButt.Click, PackageGoodButt.Click, PackingsButt.Click, ScoopsButt.Click
        Dim arrGenData As Button() = New Button() {
        GoodTypesButt, GoodsButt, IngredientsButt, GoodIngredientButt, ScoopsButt, PackingsButt, BespokenButt, PackageButt, PackageGoodButt
        }

        For Each nGenData As Button In arrGenData
            nGenData.BackColor = Color.FromArgb(255, 224, 224, 224)
        Next

        sender.BackColor = Color.FromArgb(255, 250, 250, 250)
        If sender.Name = GoodTypesButt.Name Then
            TabControl1.SelectTab(TabGoodType)
        ElseIf sender.Name = GoodsButt.Name Then
            TabControl1.SelectTab(TabGood)
        ElseIf sender.Name = IngredientsButt.Name Then
            TabControl1.SelectTab(TabIngredient)
        ElseIf sender.Name = GoodIngredientButt.Name Then
            TabControl1.SelectTab(TabGoodIngredient)
        ElseIf sender.Name = BespokenButt.Name Then
            TabControl1.SelectTab(TabBespoken)
        ElseIf sender.Name = ScoopsButt.Name Then
            TabControl1.SelectTab(TabScoop)
        ElseIf sender.Name = PackingsButt.Name Then
            TabControl1.SelectTab(TabPacking)
        ElseIf sender.Name = PackageButt.Name Then
            TabControl1.SelectTab(TabPackage)
        ElseIf sender.Name = PackageGoodButt.Name Then
            TabControl1.SelectTab(TabPackageGood)
        End If

    End Sub

#Region "Export to Excel"
    ''' <summary>
    ''' Chooses the grid by the button's name: DGVGood for the order report button and DGVIngredient
    ''' for the ingredient button.
    ''' </summary>
    Private Sub ExportToExcelOrderReport(sender As Button, e As EventArgs) Handles Butt_ExportExcel_Ingredient.Click, ExportOrderReportButt.Click
        Dim STR As String
        Dim strHearder As String = ""
        Dim DGV As DataGridView = Nothing

        Try


            If sender.Name = ExportOrderReportButt.Name Then
                DGV = DGVGood
            ElseIf sender.Name = Butt_ExportExcel_Ingredient.Name Then
                DGV = DGVIngredient
            End If

            Dim SaveFileDialog As New SaveFileDialog
            SaveFileDialog.Filter = "csv files (*.csv)|*.csv"
            If (SaveFileDialog.ShowDialog() = DialogResult.OK) Then

                ' Writes tab-separated lines in UTF-16 (Encoding.Unicode) despite the .csv filter.
                ' Passing False overwrites an existing file.
                Dim objWriter As New System.IO.StreamWriter(SaveFileDialog.FileName, False, System.Text.Encoding.Unicode)
                For i = 0 To DGV.Columns.Count - 1
                    ' A column is written only if it is visible and wider than 5 pixels. The row
                    ' loop uses the same test so that cells line up under their headers. Example:
                    ' columns A visible, B hidden, C visible and last gives the header "A<tab>C".
                    If DGV.Columns.Item(i).Visible = True AndAlso DGV.Columns.Item(i).Width > 5 Then
                        STR = DGV.Columns(i).HeaderText
                        If i <> DGV.Columns.Count - 1 Then
                            strHearder += (STR + ChrW(9))
                        Else
                            strHearder += (STR)
                        End If
                    End If
                Next
                objWriter.WriteLine(strHearder)
                strHearder = ""
                For k = 0 To DGV.Rows.Count - 1
                    For c = 0 To DGV.Columns.Count - 1
                        If DGV.Columns.Item(c).Visible = True AndAlso DGV.Columns.Item(c).Width > 5 Then
                            ' Non-null cells have the word "របស់" removed from their formatted
                            ' text; null cells are written with their formatted text unchanged.
                            If Not TypeOf DGV(c, k).Value Is DBNull AndAlso Not DGV(c, k).FormattedValue Is DBNull.Value Then
                                STR = DGV(c, k).FormattedValue.ToString.Replace("របស់", "").Replace("របស់", "").Replace("របស់", "")
                            Else
                                STR = DGV(c, k).FormattedValue.ToString
                            End If

                            If c <> DGV.Columns.Count - 1 Then
                                strHearder += (STR + ChrW(9))
                            Else
                                strHearder += (STR)
                            End If
                        End If
                    Next
                    objWriter.WriteLine(strHearder)
                    strHearder = ""
                Next
                objWriter.Close()
                ' The success message is shown only after the writer is closed, so the file is
                ' complete when the user sees it.
                Dim msgboxResultSave As MsgBoxResult = MsgBox("ទាញយកទៅកាន់ Excel ជោគជ័យ", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Export to Excel")

            End If

        Catch ex As Exception
            ' Tags the error's source and replaces any message that mentions Office interop with a
            ' fixed one. It then logs the error without GetErrors' own display and shows the full
            ' exception text in a right-to-left message box.
            ex.Source = "Event ExportToExcelOrderReport"
            If ex.Message.Contains("Microsoft.Office.Interop") Then
                ex = New Exception("របាយការណ៍ដាច់ដូច្នេះមិនអាច Export ទៅ Excel បានទេ")
            End If

            BasicFunctionClass.GetErrors(ex, False)
            Dim msgboxResult As MsgBoxResult = MsgBox("បញ្ហា Export ទៅកាន់ Excel " + vbNewLine + ex.ToString(), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "សួរបញ្ជាក់")
        Finally
            FileClose(1)
        End Try

    End Sub
#End Region

#Region "Exit , TimerTick"
    Private Sub ExportOrderDetailBut_DoClick(sender As Object, e As EventArgs) Handles Butt_Import.Click
        ' Closing first means the service form is always shown fresh as a modal dialog, never left
        ' open from an earlier display.
        My.Forms.CloseMessageService.Close()
        My.Forms.CloseMessageService.ShowDialog()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' A WinForms timer keeps ticking while a modal box is open. Stopping it before the prompt
        ' keeps later ticks from opening more prompts before Exit_But_Click runs.
        If TabControl1.TabCount = 0 Then
            Timer1.Stop()
            Timer1.Enabled = False
            Dim msgboxResult As MsgBoxResult = MsgBox("ជម្រះធាតុចូលរាល់ទិន្នន័យនឹងបាត់ តើអ្នកចង់បន្ដឬទេ ?", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "សូមបញ្ជាក់")
            Exit_But_Click(Exit_But, Nothing)
        End If
    End Sub

#End Region

End Class
End Namespace
