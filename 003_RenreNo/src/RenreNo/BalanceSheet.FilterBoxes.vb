' Keeps the three cascading code combo boxes (top parent, parent, ledger) and the document-number
' text boxes consistent on the balance sheet form. Picking a top-level or parent code rebinds the
' lower combos to the matching rows of DBMG.DT_Codding and then restores whichever selections were
' already made; clearing a combo rebinds the lower lists to a wider set. The two range boxes are
' checked as digits and joined into DocumentNumberTxt, whose own TextChanged check then runs, and
' Enter in any document box starts the document search.
Imports SergeUtils
Imports CalraRel

Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    Private Sub CB_ParentSearch_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBParentCode.SelectedIndexChanged, CBParentParentCode.SelectedIndexChanged
        ' While LB_Search is showing, selection changes are ignored, so the combos are not rebound
        ' during that search.
        If LB_Search.Visible Then
            Exit Sub
        End If
        ' Only an integer SelectedValue with visible text counts as a real pick; DBNull or a
        ' half-bound combo falls through with no change.
        If sender.SelectedValue IsNot Nothing AndAlso (TypeOf (sender.SelectedValue) Is Integer) AndAlso sender.Text <> "" Then
            ' The current selections are saved before rebinding, because assigning a new
            ' DataSource resets SelectedValue; 0 stands for "nothing chosen".
            Dim LedgerSelect As Integer = 0
            Dim ParentCodeSelect As Integer = 0
            Dim ParentParentCodeSelect As Integer = 0
            If CBLedger.SelectedValue IsNot DBNull.Value AndAlso CBLedger.SelectedValue IsNot Nothing Then
                LedgerSelect = CBLedger.SelectedValue
            End If
            If CBParentCode.SelectedValue IsNot DBNull.Value AndAlso CBParentCode.SelectedValue IsNot Nothing Then
                ParentCodeSelect = CBParentCode.SelectedValue
            End If
            If CBParentParentCode.SelectedValue IsNot DBNull.Value AndAlso CBParentParentCode.SelectedValue IsNot Nothing Then
                ParentParentCodeSelect = CBParentParentCode.SelectedValue
            End If
            If sender.Name = CBParentParentCode.Name Then

                ' An empty match binds an empty clone of the table rather than calling
                ' CopyToDataTable on an empty array, which throws.
                Dim Rows As DataRow() = DBMG.DT_Codding.Select(DBMG.kind_id & sender.SelectedValue)
                Dim DT As DataTable = If(Rows.Length > 0, Rows.CopyToDataTable(), DBMG.DT_Codding.Clone())
                CBParentCode.DataSource = DT
                CBParentCode.ValueMember = "Id"
                CBParentCode.DisplayMember = "Name"
                CBParentCode.SelectedValue = DBNull.Value

                ' The ledger filter appends value*100 after kind_id and (value+1)*100 after
                ' parent_id, so a top code of 3 yields 300 and 400 joined by And.
                Rows = DBMG.DT_Codding.Select(DBMG.kind_id & sender.SelectedValue * 100 & " And " & DBMG.parent_id & (sender.SelectedValue + 1) * 100)
                DT = If(Rows.Length > 0, Rows.CopyToDataTable(), DBMG.DT_Codding.Clone())
                CBLedger.DataSource = DT
                CBLedger.ValueMember = "Id"
                CBLedger.DisplayMember = "Name"
                CBLedger.SelectedValue = DBNull.Value
            ElseIf sender.Name = CBParentCode.Name Then
                ' Without matching rows the ledger list keeps its old source.
                If DBMG.DT_Codding.Select(DBMG.kind_id & sender.SelectedValue).Length > 0 Then
                    Dim DT As DataTable = DBMG.DT_Codding.Select(DBMG.kind_id & sender.SelectedValue).CopyToDataTable()
                    CBLedger.DataSource = DT
                    CBLedger.ValueMember = "Id"
                    CBLedger.DisplayMember = "Name"
                    CBLedger.SelectedValue = DBNull.Value
                End If
            End If
            ' Each saved choice is written back, and 0 becomes DBNull so the combo shows no
            ' selection instead of a wrong first row.
            If ParentParentCodeSelect = 0 Then
                CBParentParentCode.SelectedValue = DBNull.Value
            Else
                CBParentParentCode.SelectedValue = ParentParentCodeSelect
            End If
            If ParentCodeSelect = 0 Then
                CBParentCode.SelectedValue = DBNull.Value
            Else
                CBParentCode.SelectedValue = ParentCodeSelect
            End If
            If LedgerSelect = 0 Then
                CBLedger.SelectedValue = DBNull.Value
            Else
                CBLedger.SelectedValue = LedgerSelect
            End If

        End If
    End Sub
    Private Sub TextBox_Input_TextChanged(sender As TextBox, e As EventArgs) Handles DocumentNumberTxt.TextChanged
        Dim r_n As Long
        If sender.TextLength > 1 Then
            ' "(" and "-" are stripped before the numeric test, so "12-34" parses, while a leading
            ' "-" or a second "-" (Split gives more than two parts) is rejected.
            Dim DongBo As Boolean = ULong.TryParse(sender.Text.Replace("(", "").Replace("-", ""), r_n)
            If Not (DongBo) Or sender.Text(0) = "-" Or sender.Text.Split("-").Length > 2 Then
                MsgBox(MsgImportant_Input_Number, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                ' Clearing the text raises TextChanged again, but with length 0 this handler then
                ' does nothing.
                sender.Text = ""
                Exit Sub
            End If
            ' The caret position is saved and put back after the text is examined.
            Dim lastSelect = sender.SelectionStart
            Dim sdev As String = sender.Text.Replace("(", "")
            sender.SelectionStart = lastSelect
        End If
    End Sub
    Private Sub Combo_TextUpdate(sender As ComboBox, e As EventArgs) Handles CBParentCode.Validated, CBParentParentCode.Validated

        ' Runs only when a parent combo is left empty; a typed name that matched an item is left
        ' to the selection handler.
        If sender.Text = "" Then
            sender.SelectedValue = DBNull.Value
            ' The ledger and parent ids are read before any rebinding so they can be reselected
            ' afterwards.
            Dim Ledger_id As Integer = If(CBLedger.SelectedValue Is DBNull.Value, 0, CBLedger.SelectedValue)
            Dim ParentCode_id As Integer = If(CBParentCode.SelectedValue Is DBNull.Value, 0, CBParentCode.SelectedValue)
            If sender.Name = CBParentParentCode.Name Then

                ' The literals 00 and 000 are both the integer 0, so each filter appends "0" after
                ' parent_id.
                CBParentCode.DataSource = DBMG.DT_Codding.Select(DBMG.parent_id & 00).CopyToDataTable()
                CBParentCode.ValueMember = "Id"
                CBParentCode.DisplayMember = "Name"

                CBLedger.DataSource = DBMG.DT_Codding.Select(DBMG.parent_id & 000).CopyToDataTable()
                CBLedger.ValueMember = "Id"
                CBLedger.DisplayMember = "Name"
                If ParentCode_id = 0 Then
                    CBParentCode.SelectedValue = DBNull.Value
                Else
                    CBParentCode.SelectedValue = ParentCode_id
                End If


                If Ledger_id = 0 Then
                    CBLedger.SelectedValue = DBNull.Value
                Else
                    CBLedger.SelectedValue = Ledger_id
                End If
            ElseIf sender.Name = CBParentCode.Name Then

                Dim DT_CB As DataTable
                ' With no top-level code chosen, the ledger falls back to the parent_id 0 rows;
                ' otherwise it uses the same hundred-based filter as a top-level pick.
                If CBParentParentCode.SelectedIndex = -1 Then
                    DT_CB = DBMG.DT_Codding.Select(DBMG.parent_id & 000).CopyToDataTable()

                Else
                    Dim Rows As DataRow() = DBMG.DT_Codding.Select(DBMG.kind_id & CBParentParentCode.SelectedValue * 100 & " And " & DBMG.parent_id & (CBParentParentCode.SelectedValue + 1) * 100)
                    DT_CB = If(Rows.Length > 0, Rows.CopyToDataTable(), DBMG.DT_Codding.Clone())
                End If
                CBLedger.DataSource = DT_CB
                CBLedger.ValueMember = "Id"
                CBLedger.DisplayMember = "Name"

                If Ledger_id = 0 Then
                    CBLedger.SelectedValue = DBNull.Value
                Else
                    CBLedger.SelectedValue = Ledger_id
                End If
            End If

        End If


    End Sub
    Private Sub TextBox_Input_TextChanged_LimitCharacter(sender As TextBox, e As EventArgs) Handles Txt_DocNo_F.TextChanged, Txt_DocNo_I.TextChanged
        Dim DocNo_I As Long
        If sender.TextLength > 0 Then
            ' Each range box must hold only digits; a bad entry is cleared, and that clearing
            ' re-enters this handler, which rebuilds the combined number.
            Dim DongBo As Boolean = ULong.TryParse(sender.Text, DocNo_I)
            If Not (DongBo) Then
                Dim mes As MsgBoxResult = MsgBox(MsgImportant_Input_Number, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                sender.Text = ""
                Exit Sub
            End If
        End If
        ' The hyphen is added only when both parts are filled: "12" and "34" give "12-34", while
        ' "12" and "" give "12".
        DocumentNumberTxt.Text = Txt_DocNo_I.Text & If(Txt_DocNo_I.Text = "" OrElse Txt_DocNo_F.Text = "", "", "-") & Txt_DocNo_F.Text
    End Sub
    ''' <summary>
    ''' Bound to KeyDown, so Enter in any of the four boxes runs the search as if SearchDocButt were
    ''' clicked.
    ''' </summary>
    Private Sub TextBox_Input_KeyUp(sender As TextBox, e As KeyEventArgs) Handles DocumentNumberTxt.KeyDown, Txt_DocDes.KeyDown, Txt_DocNo_F.KeyDown, Txt_DocNo_I.KeyDown
        If e.KeyCode = Keys.Enter Then
            If sender.Name = DocumentNumberTxt.Name Or sender.Name = Txt_DocNo_I.Name Or sender.Name = Txt_DocNo_F.Name Or sender.Name = Txt_DocDes.Name Then SearchButt_Click(SearchDocButt, Nothing)
        End If
    End Sub
End Class
End Namespace
