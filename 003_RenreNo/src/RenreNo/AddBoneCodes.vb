' A dialog that adds a company to the CompanyBone table or edits an existing one, with its maximum
' value, header name and header mobile. Load fills the company combo box, and picking a company
' copies its stored fields into the text boxes. The new-company check box switches input between
' typing a name and picking an existing company. Save validates the input, then inserts or updates
' a row, leaves the row's id in CompanyID, sets DialogResult and closes.
Namespace RenreNo
Public Class AddBoneCodes
    ''' <summary>
    ''' Set by Save to the inserted or selected company's id, so a caller can read it after an OK
    ''' result.
    ''' </summary>
    Public CompanyID As Integer
    Private Sub AddBoneCodes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub AddBoneCodes_Load() Handles Me.Load
        Try
            ' KeyPreview lets the form's KeyDown see Escape even while a child control has focus.
            Me.KeyPreview = True
            Label4.Text = "" & MaxValCode & ""
            SelectRecord()
            Dim ComTempTable As DataTable = ExecuteData("SELECT CompanyID, CompanyName, ISNULL(MaxVal, 0) AS MaxVal, HeaderName, HeaderMobile FROM [dbo].CompanyBone ORDER BY CompanyName ASC", True, True, True, 30, False, True)
            CBCompany.DataSource = ComTempTable
            CBCompany.DisplayMember = "CompanyName"
            CBCompany.ValueMember = "CompanyID"
            ' Calls the handler directly so the enabled state of the name box and combo matches
            ' the check box's starting state.
            CBNewCompanySTChanged(CBNewCompany, Nothing)

        Catch ex As Exception
            ManagerLogs(ex, True)
        End Try
    End Sub
    Private Sub CBNewCompanySTChanged(ByVal sender As System.Windows.Forms.CheckBox, ByVal e As System.EventArgs) Handles CBNewCompany.CheckedChanged
        CompanyNameTxt.Enabled = sender.Checked
        CBCompany.Enabled = Not sender.Checked
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' VB's And binds tighter than Or, so this reads as (new and blank name) or (existing and
        ' no usable integer id).
        If CBNewCompany.Checked And CompanyNameTxt.Text.Replace(txtQuotes, "") = "" Or (Not CBNewCompany.Checked And (CBCompany.Text = "" Or Not TypeOf CBCompany.SelectedValue Is Integer)) Then
            MsgBox(My.Resources.ErrorCompanySelect, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, lgLavar)
            Exit Sub
        ElseIf MaxValTxt.Text.Replace(txtQuotes, "") = "" Then
            MsgBox(My.Resources.ErrorMaxSelect, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, lgLavar)
            Exit Sub
        Else
            Try
                ' Parses only to validate the number; the saved value is parsed again from the
                ' text below.
                Dim MaxVal As Long = CLng(MaxValTxt.Text)
            Catch ex As Exception
                MsgBox(My.Resources.ErrorMaxNumNotValid, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, lgLavar)
                Exit Sub
            End Try
            If CBNewCompany.Checked Then
                ' The stored value is the entered value times AmountShvil, and the combo handler
                ' divides by AmountShvil on reload. For example, an entry of 5 is stored as 5 ×
                ' AmountShvil and shown again as 5. OUTPUT returns the new CompanyID.
                Dim AddBoneCode As DataTable = ExecuteData("INSERT INTO [dbo].CompanyBone (CompanyName, MaxVal, HeaderName, HeaderMobile) OUTPUT INSERTED.CompanyID, INSERTED.CompanyName VALUES (N'" & CompanyNameTxt.Text.Replace("'", "''") & "', " & CDbl(MaxValTxt.Text.Replace(txtQuotes, "")) * AmountShvil & ", N'" & HeaderNameTxt.Text.Replace("'", "''") & "', '" & HeaderMobileTxt.Text.Replace("'", "''") & "')", True, True, True, 30, False, True)
                ' A Nothing result keeps CompanyID unchanged and reports Abort.
                If AddBoneCode IsNot Nothing Then
                    CompanyID = AddBoneCode.Rows(0)("CompanyID")
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.DialogResult = DialogResult.Abort
                End If
                Close()
            Else
                CompanyID = CBCompany.SelectedValue
                ' The combo's current text becomes the company name, so text edited in the combo
                ' renames the selected company.
                If ExecuteData("UPDATE [dbo].CompanyBone SET CompanyName = N'" & CBCompany.Text.Replace("'", "''") & "', MaxVal = " & CDbl(MaxValTxt.Text.Replace(txtQuotes, "")) * AmountShvil & ", HeaderName = N'" & HeaderNameTxt.Text.Replace("'", "''") & "', HeaderMobile = '" & HeaderMobileTxt.Text.Replace("'", "''") & "' WHERE CompanyID = " & CompanyID, False, True, True, 30, False, True) Then
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.DialogResult = DialogResult.Abort
                End If
                Close()
            End If
        End If
    End Sub

    Private Sub CBCompany_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBCompany.SelectedIndexChanged
        ' During binding, SelectedValue can be a DataRowView before ValueMember is set, so only an
        ' Integer id is looked up.
        If sender IsNot Nothing AndAlso sender.SelectedValue IsNot DBNull.Value AndAlso TypeOf sender.SelectedValue Is Integer Then
            Dim Com As DataTable = ExecuteData("SELECT ISNULL(MaxVal, 0) AS MaxVal, HeaderName, HeaderMobile FROM [dbo].CompanyBone WHERE CompanyBone.CompanyID = " & CBCompany.SelectedValue, True, True, True, 30, False, True)
            ' ISNULL makes MaxVal 0 rather than DBNull, so a missing value shows as 0.
            MaxValTxt.Text = If(Com.Rows(0).Item("MaxVal") Is DBNull.Value, "", Com.Rows(0).Item("MaxVal") / AmountShvil)
            HeaderNameTxt.Text = If(Com.Rows(0).Item("HeaderName") Is DBNull.Value, "", Com.Rows(0).Item("HeaderName"))
            HeaderMobileTxt.Text = If(Com.Rows(0).Item("HeaderMobile") Is DBNull.Value, "", Com.Rows(0).Item("HeaderMobile"))
        End If
    End Sub

    Private Sub MaxValTxt_TextChanged(sender As TextBox, e As EventArgs) Handles MaxValTxt.TextChanged
        ' At four or more characters, for example "1234", the text is parsed and reformatted with
        ' StrFormatThousandComma. Setting Text raises this event again.
        If sender.Text.Length > 3 Then
            Try
                sender.Text = (CDbl(sender.Text) * 1).ToString(StrFormatThousandComma)
                ' Moves the caret to the end, because reassigning Text would otherwise reset it.
                sender.SelectionStart = sender.Text.Length
            Catch ex As Exception
                ' Text that is not a number is left as typed; SaveButt_Click reports it.
            End Try
        Else
            sender.Text = sender.Text.Replace(txtQuotes, "")
        End If
    End Sub
End Class
End Namespace
