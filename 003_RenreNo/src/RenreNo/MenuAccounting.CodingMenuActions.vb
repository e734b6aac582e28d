' Runs the context-menu commands of the chart-of-accounts tree. The clicked item's Tag locates an
' entry in CodingDatas, and its Name chooses the action: prepare CodingFrm for a new child account
' or for editing an existing one, delete the entry, move its journals to a ledger picked in
' SelectLedgerFrm, or flip its Active or Detailable flag. All database work goes through readData.
' When an action reports success, the code sets isEditingCoding, reloads CodingDatas with
' ReadCoding and then rebinds the tree with Treeview1Databinding.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True only just before the reload that follows a successful action, and never reset in
    ''' this file.
    ''' </summary>
    Private isEditingCoding As Boolean

    ''' <summary>
    ''' FileMenuName2.Tag must equal the ColumnID of an entry in CodingDatas, and FileMenuName2.Name
    ''' selects the branch. An unmatched name changes nothing.
    ''' </summary>
    Private Sub AddMenuFile(ByVal FileMenuName2 As ToolStripMenuItem, ByVal e As EventArgs)

        ' FindIndex returns -1 when no entry matches, and that case falls through to the message
        ' in the Else branch.
        Dim LedgerIndex = CodingDatas.ToList.FindIndex(Function(f) f.ColumnID = FileMenuName2.Tag)
        ' Only branches that report success set this flag, and the flag alone decides whether data
        ' and tree are reloaded.
        Dim isDone As Boolean = False
        If LedgerIndex > -1 Then
            ' The dialog is closed before it is reconfigured and shown modally below. The topic
            ' boxes are cleared here because the new-account branch never fills them.
            CodingFrm.Close()

            CodingFrm.TopicTxt.Text = ""
            CodingFrm.Topic_EnTxt.Text = ""

            Dim dt As DataTable
            ' The query's marker row and the row added next both carry a null TypeID, so the
            ' DBNull selection below maps to a type-less choice.
            dt = readData("Select 'ICON_منتخب' AS [TypeName] , NULL As [TypeID] UNION select TypeName,TypeID from CodingTypes ", True, True, True, 30, False, True)

            Dim dr As DataRow
            dr = dt.NewRow
            dr("TypeName") = "ICON_خالی"
            dr("TypeID") = DBNull.Value
            dt.Rows.Add(dr)

            CodingFrm.CBTypeID.DataSource = dt
            CodingFrm.CBTypeID.DisplayMember = "TypeName"
            CodingFrm.CBTypeID.ValueMember = "TypeID"

            CodingFrm.CBTypeID.SelectedValue = DBNull.Value

            ' A fresh table feeds the parent list. Its column names match the DisplayMember and
            ' ValueMember set next.
            dt = New DataTable

            Dim Ledger_Name As DataColumn = dt.Columns.Add("TypeName")
            Dim TopLedgerID As DataColumn = dt.Columns.Add("TopLedgerID", GetType(Integer))

            CodingFrm.CBParent.DisplayMember = "TypeName"
            CodingFrm.CBParent.ValueMember = "TopLedgerID"

            If FileMenuName2.Name = "HesabToolStripMenuItem" Then
                CodingFrm.Text = "حساب جدید"

                ' Keeps entries whose TopLedgerID lies strictly inside the hundred-block of their
                ' own code. For example, LedgerID 5 with TopLedgerID 520 qualifies, because 500 <
                ' 520 < 600.
                Dim ChildLedger() As LedgersData = CodingDatas.ToList.FindAll(Function(f) 100 * f.LedgerID < f.TopLedgerID And f.TopLedgerID < 100 * f.LedgerID + 100).ToArray

                For i = 0 To ChildLedger.Length - 1
                    Dim NR As DataRow = dt.NewRow
                    NR.Item("TypeName") = ChildLedger(i).Ledger_Name
                    NR.Item("TopLedgerID") = ChildLedger(i).LedgerID
                    dt.Rows.Add(NR)
                Next


                CodingFrm.CBParent.DataSource = dt

                ' Only the codes directly under the selected entry are considered; with none, Max is 0.
                Dim maxCode As Integer = CodingDatas.ToList.FindAll(Function(f) Int(f.LedgerID / 100) = CodingDatas(LedgerIndex).LedgerID).Select(Function(f) f.LedgerID).DefaultIfEmpty(0).Max()

                ' The clicked entry is preselected as the parent of the account being created.
                CodingFrm.CBParent.SelectedValue = CodingDatas(LedgerIndex).LedgerID
                ' The new code is one past the largest child code. Only when that maximum is 0
                ' is it derived from the selected entry instead, e.g. LedgerID 5 gives 501.
                CodingFrm.LedgerIDTxt.Text = If(maxCode = 0, 100 * CodingDatas(LedgerIndex).LedgerID + 1, maxCode + 1)
                ' The new account sits one category level below the selected entry.
                CodingFrm.CategoryID = CodingDatas(LedgerIndex).CategoryID + 1

                CodingFrm.CBDetailable.Checked = CodingDatas(LedgerIndex).Detailable
                CodingFrm.CBActive.Checked = True


                ' A cancelled dialog leaves isDone False, so the tree is not reloaded.
                If CodingFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    isDone = True
                End If

            ElseIf FileMenuName2.Name = "GrouptoolStripMenuItem" Then
                CodingFrm.Text = "گروه جدید"

                ' Collects siblings that share the same LedgerID \ 100 block, excluding the entry
                ' itself. For example, 503 gathers the other codes from 500 to 599.
                Dim ChildLedger() As LedgersData = CodingDatas.ToList.FindAll(Function(f) Int(f.LedgerID / 100) = Int(CodingDatas(LedgerIndex).LedgerID / 100) And f.LedgerID <> CodingDatas(LedgerIndex).LedgerID).ToArray

                For i = 0 To ChildLedger.Length - 1
                    Dim NR As DataRow = dt.NewRow
                    NR.Item("TypeName") = ChildLedger(i).Ledger_Name
                    NR.Item("TopLedgerID") = ChildLedger(i).LedgerID
                    dt.Rows.Add(NR)
                Next

                CodingFrm.CBParent.DataSource = dt
                ' Unlike the new-account branch, every field comes from the existing entry, and
                ' CodingFrm.LedgerID is assigned as well.
                CodingFrm.CBParent.SelectedValue = CodingDatas(LedgerIndex).TopLedgerID
                CodingFrm.CBTypeID.SelectedValue = CodingDatas(LedgerIndex).TypeID

                CodingFrm.TopicTxt.Text = CodingDatas(LedgerIndex).Ledger_Name
                CodingFrm.Topic_EnTxt.Text = CodingDatas(LedgerIndex).Ledger_En
                CodingFrm.LedgerIDTxt.Text = CodingDatas(LedgerIndex).LedgerID
                CodingFrm.LedgerID = CodingDatas(LedgerIndex).LedgerID
                CodingFrm.CategoryID = CodingDatas(LedgerIndex).CategoryID
                CodingFrm.CBActive.Checked = CodingDatas(LedgerIndex).Active
                CodingFrm.CBDetailable.Checked = CodingDatas(LedgerIndex).Detailable

                If CodingFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    isDone = True
                End If

            ElseIf FileMenuName2.Name = "DeleteToolStripMenuItem" Then

                ' Any journal row that references this ledger blocks deletion.
                Dim dtJournals As DataTable = readData("select * from Journals where LedgerID = " & CodingDatas(LedgerIndex).LedgerID, True, True, True, 30, False, True)

                If dtJournals.Rows.Count > 0 Then
                    Dim s As String = ""
                    ' The upper bound is 10 when there are more than 10 rows, and otherwise Count
                    ' - 1. For example, 3 rows list indexes 0 to 2, and 25 rows list 0 to 10. Each
                    ' amount is shown through CInt with N0 grouping.
                    For i = 0 To If(dtJournals.Rows.Count > 10, 10, dtJournals.Rows.Count - 1)
                        s &= "- " & dtJournals.Rows(i)("Ledger_Name") & " : "
                        s = s & " " & CInt(dtJournals.Rows(i)("Amount")).ToString("N0") & vbNewLine
                    Next
                    MsgBox("تراکنش هایی برای این حساب موجود است . برای حذف باید این تراکنش ها پاک شوند :" & vbNewLine & s, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "توجه")
                Else
                    If MsgBox("آیا مایلید که حساب فعال شود", vbYesNo + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "توجه") = vbYes Then
                        ' The row is first set inactive and then deleted. Because And does not
                        ' short-circuit, both statements run, and isDone stays True only if both
                        ' succeed.
                        isDone = readData("update Coding set Active = 0 where LedgerID = " & CodingDatas(LedgerIndex).LedgerID, False, True, True, 30, False, True)
                        isDone = isDone And readData("Delete from Coding where LedgerID = " & CodingDatas(LedgerIndex).LedgerID & "", False, True, True, 30, False, True)
                    End If
                End If

            ElseIf FileMenuName2.Name = "MoveToolStripMenuItem" Then
                Dim targetLedgerID As Integer = 0
                ' Cancelling the picker leaves the Sub at once, with no reload.
                SelectLedgerFrm.Close()
                SelectLedgerFrm.OnlyActive = True
                SelectLedgerFrm.IDType = True
                SelectLedgerFrm.ParentID = False
                If SelectLedgerFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    targetLedgerID = SelectLedgerFrm.LedgerID
                Else
                    Exit Sub
                End If

                ' The cast works because MsgBoxResult.Yes and DialogResult.Yes share the value 6.
                Dim answer As Windows.Forms.DialogResult = CType(MsgBox("آیا مایلید تراکنش های این حساب به حساب انتخاب شده منتقل شود", vbYesNo + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "توجه"), Windows.Forms.DialogResult)
                If answer = Windows.Forms.DialogResult.Yes Then
                    ' Every journal line of this ledger is repointed to the target. isDone is left
                    ' False, so the result is reported by a message instead of a tree reload.
                    Dim sql As String = "update Journals set LedgerID = " & targetLedgerID & " where LedgerID = " & CodingDatas(LedgerIndex).LedgerID & ""
                    If readData(sql, False, True, True, 30, False, True) Then
                        MsgBox("عملیات با موفقیت انجام شد.", vbMsgBoxRtlReading, "موفقیت آمیز")
                    Else
                        MsgBox("عملیات انجام نشد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    End If
                End If

            ElseIf FileMenuName2.Name = "ActivationToolStripMenuItem" Then
                ' The new value is the opposite of the cached Active flag, written as 0 or 1.
                isDone = readData("update Coding set Active = " & If(CodingDatas(LedgerIndex).Active = True, "0", "1") & " where LedgerID = " & CodingDatas(LedgerIndex).LedgerID, False, True, True, 30, False, True)

            ElseIf FileMenuName2.Name = "ExpandorClose2ToolStripMenuItem" Then
                ' Toggles Detailable in the same way, starting from the cached value.
                isDone = readData("update Coding set Detailable = " & If(CodingDatas(LedgerIndex).Detailable = True, "0", "1") & " where LedgerID = " & CodingDatas(LedgerIndex).LedgerID, False, True, True, 30, False, True)
            End If

            ' CodingDatas is reloaded before the tree is rebound, so the binding reflects the
            ' change.
            If isDone Then
                isEditingCoding = True
                ReadCoding()
                Treeview1Databinding()
            End If
        Else
            ' The unmatched Tag is shown in the message.
            MsgBox(FileMenuName2.Tag & " مربوط این گزینه در لیست حساب ها یافت نشد")
        End If
    End Sub


End Class
End Namespace
