' Draws this form's tab headers itself, picks which contract form a button opens, and applies
' stored settings to the form's tabs, side buttons and two grids. The tab drawing handler checks
' IsLoadedAfterNewDBCreation and, while it is set, runs LoadFormSetting. LoadFormSetting clears
' that flag, applies permission checks, stacks the side buttons, then arranges grid columns from
' the parallel FormSetting lists. It ends by resizing the tabs, pumping pending messages and
' invoking Butt_Show_Click.
#Region "Imports"

Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports RenreNo.RenreNoService
Imports SergeUtils
#End Region
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    Private WithEvents NewMDIChild As AddContract

    Private Sub TabControl1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim tc As TabControl = sender
        Dim myPen As Graphics = e.Graphics

        ' Guards against a draw request whose index is past the current tab count, for example
        ' after a tab has been removed.
        If tc.TabPages.Count > e.Index Then
            Dim tp As TabPage = tc.TabPages(e.Index)
            Dim strTitle As String = tp.Text
            Dim fSizeF As SizeF = myPen.MeasureString(strTitle, tc.Font)

            Dim _x As Integer = e.Bounds.Left + 6
            ' Centres the text vertically. For example, a 30-pixel tab with 14-pixel text gives
            ' Top + 8; the Single result is rounded to Integer.
            Dim _y As Integer = e.Bounds.Top + (e.Bounds.Height - fSizeF.Height) / 2
            myPen.DrawString(strTitle, tc.Font, Brushes.Black, _x, _y)
        End If

        ' DrawItem fires on every tab repaint, so this flag makes LoadFormSetting run only once
        ' each time the flag is set.
        If IsLoadedAfterNewDBCreation Then LoadFormSetting()

    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles Exit_But.Click
        ' The Exit_But click opens frmContract when RunOnCash is set, and AddContract otherwise.
        If FormSetting.RunOnCash Then
            MainForm.OpenForm(frmContract)
        Else
            MainForm.OpenForm(AddContract)
        End If
    End Sub

    Private Sub LoadFormSetting()
        ' The flag is cleared first so that repaints raised later, including through
        ' Application.DoEvents below, do not re-enter this method.
        IsLoadedAfterNewDBCreation = False

        If Not FormSetting.IsPermitted(GetWindowsTitle(605465)) Then
            TabControl1.TabPages.Remove(Tab_PrimarySetting)
            PrimarySettingButt.Visible = False
        End If
        ' Without this permission the delete column is hidden, and the edit column's captions are
        ' replaced with the title for 133226.
        If Not FormSetting.IsPermitted(GetWindowsTitle(116040)) Then
            DGV_Wages.Columns(DelCol.Name).Visible = False
            DGV_Wages.Columns(EditCol.Name).HeaderText = GetWindowsTitle(133226)
            DGV_Wages.Columns(EditCol.Name).ToolTipText = GetWindowsTitle(133226)
            EditCol.Text = GetWindowsTitle(133226)
            EditCol.HeaderText = GetWindowsTitle(133226)
            EditCol.ToolTipText = GetWindowsTitle(133226)
        End If
        If Not FormSetting.IsPermitted(GetWindowsTitle(605494)) Then
            DGV_Contract.Columns(DelCol_C.Name).Visible = False
            DGV_Contract.Columns(EditCol_C.Name).HeaderText = GetWindowsTitle(133226)
            EditCol_C.Text = GetWindowsTitle(133226)
        End If

        ' Visible buttons stack downward at the right edge of TabControl1, each placed right below
        ' the previous visible one. With only two tabs each height grows by half, for example 40
        ' to 60.
        arrButt = New Button() {StuffButt, SalaryListButt, PrimarySettingButt}
        Dim lastButt As Button = Nothing
        For Each _Butt In arrButt
            If _Butt.Visible Then
                If TabControl1.TabPages.Count = 2 Then
                    _Butt.Size = New Size(_Butt.Width, _Butt.Height * (3 / 2))
                End If
                _Butt.Location = New Point(TabControl1.Width - _Butt.Width, _Butt.Location.Y)
                If lastButt IsNot Nothing Then _Butt.Location = New Point(TabControl1.Width - _Butt.Width, lastButt.Location.Y + lastButt.Height)
                lastButt = _Butt
            End If
        Next


        ' Frozen columns take display indices 0, 1, 2 and so on in grid order. Other columns take
        ' their stored freeze value, or RigthMargin (the first slot after the frozen block) when
        ' that value is 0.
        If RenreNo.FormSetting.WagesTitle IsNot Nothing AndAlso FormSetting.WagesTitle.Count > 0 Then
            Dim RigthMargin As Integer = 0
            For i = 0 To DGV_Wages.Columns.Count - 1
                If DGV_Wages.Columns(i).Frozen Then RigthMargin += 1
            Next
            Dim BeforeScroll As Integer = 0
            For k = 0 To DGV_Wages.Columns.Count - 1
                ' FindIndex returns -1 for a column absent from WagesIndex, and such a column is
                ' hidden. WagesTitle and WagesFreeze are read at the same position, so they must
                ' line up with WagesIndex.
                Dim posIndex = FormSetting.WagesIndex.FindIndex(Function(x As String) x = DGV_Wages.Columns(k).Name)
                ' A column whose header contains the 263291 title is hidden whatever its stored
                ' setting says.
                If posIndex > -1 AndAlso Not DGV_Wages.Columns(k).HeaderText.Contains(GetWindowsTitle(263291)) Then
                    DGV_Wages.Columns(k).Visible = FormSetting.WagesTitle(posIndex)
                    If DGV_Wages.Columns(k).Frozen Then
                        DGV_Wages.Columns(k).DisplayIndex = BeforeScroll
                        BeforeScroll += 1
                    Else
                        If FormSetting.WagesFreeze(posIndex) = 0 Then
                            DGV_Wages.Columns(k).DisplayIndex = RigthMargin
                        Else
                            DGV_Wages.Columns(k).DisplayIndex = FormSetting.WagesFreeze(posIndex)
                        End If
                    End If
                Else
                    DGV_Wages.Columns(k).Visible = False
                End If
            Next
        End If

        ' Uses the same layout rules as the wages grid, driven by the Contract lists.
        If FormSetting.ContractTitle IsNot Nothing AndAlso FormSetting.ContractTitle.Count > 0 Then
            Dim RigthMargin As Integer = 0
            For i = 0 To DGV_Contract.Columns.Count - 1
                If DGV_Contract.Columns(i).Frozen Then RigthMargin += 1
            Next
            Dim BeforeScroll As Integer = 0

            For k = 0 To DGV_Contract.Columns.Count - 1
                Dim posIndex = FormSetting.ContractIndex.FindIndex(Function(x As String) x = DGV_Contract.Columns(k).Name)
                If posIndex > -1 AndAlso Not DGV_Contract.Columns(k).HeaderText.Contains(GetWindowsTitle(263291)) Then
                    DGV_Contract.Columns(k).Visible = FormSetting.ContractTitle(posIndex)
                    If DGV_Contract.Columns(k).Frozen Then
                        DGV_Contract.Columns(k).DisplayIndex = BeforeScroll
                        BeforeScroll += 1
                    Else
                        If FormSetting.ContractFreeze(posIndex) = 0 Then
                            DGV_Contract.Columns(k).DisplayIndex = RigthMargin
                        Else
                            DGV_Contract.Columns(k).DisplayIndex = FormSetting.ContractFreeze(posIndex)
                        End If
                    End If
                Else
                    DGV_Contract.Columns(k).Visible = False
                End If
            Next
        End If

        ' Splits 115 pixels of tab width across the tabs. For example, 2 tabs give 57.5, which
        ' rounds to 58.
        TabControl1.ItemSize = New Size(115 / TabControl1.TabPages.Count, 115)
        ' Processes pending layout and paint messages before the data is loaded.
        Application.DoEvents()
        Butt_Show_Click(Butt_Show, Nothing)
    End Sub
End Class
End Namespace
