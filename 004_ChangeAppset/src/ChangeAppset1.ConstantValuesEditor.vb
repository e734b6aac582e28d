' Applies one edit to the ConstantValues table of a file-backed OLE DB data source, choosing the
' edit by which of many buttons was clicked, and then rebuilds the .ily file at txtFSPath. A
' single handler first calls ReverseFile with the .ily path and its .txt counterpart. It then
' opens an OleDbConnection whose Data Source is that .txt path and picks the command text by
' comparing the clicked button's Name against each known button. After ExecuteNonQuery, the
' connection is closed, DeleteOriginalFile receives the .ily path, BuildTelsarexFormatFile
' receives the .txt and .ily paths, and DeleteOriginalFile then receives the .txt path. The state
' shared across these steps is the txtFSPath string and the form's input controls. The file steps
' run only when the whole database step completes without an exception.
Imports System.Data.OleDb

Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

#Region "UpdateConstantValues"

    ''' <summary>
    ''' Every Click in the Handles list lands here. Because sender is typed as Button, sender.Name
    ''' is read directly. Exactly one ElseIf branch matches each button in the list, so each click
    ''' runs one command. Adding a button to the list without adding a branch would leave
    ''' CommandText unset when ExecuteNonQuery runs.
    ''' </summary>
    Private Sub btnUpdateConstantValues_Click(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles btnChangeCol2Type.Click, btnChangeType.Click, btnRefreshType2.Click, btnSetting08.Click, btnSetting09.Click, btnChangeVariableType.Click, btnSetting10.Click, btnSetting11.Click, btnSetting12.Click, btnSetting15.Click, btnSetting14.Click, btnSetting13.Click, btnSetting06.Click, btnChangeColumn2.Click, btnSetting17.Click, btnSetting07.Click, btnSetting18.Click, btnSetting19.Click, btnSetting20.Click, btnSetting21.Click, btnSetting22.Click, btnSetting23.Click, btnSetting25.Click, btnSetting26.Click, btnSetting27.Click, btnSetting28.Click, btnSetting29.Click, btnSetting30.Click, btnSetting31.Click, btnSetting32.Click, btnSetting33.Click, btnSetting34.Click, btnSetting35.Click, btnSetting36.Click, btnSetting37.Click, btnSetting38.Click, btnSetting40.Click, btnSetting41.Click, btnSetting39.Click, btnSetting42.Click, btnSetting43.Click, btnSetting44.Click, btnSetting45.Click

        ' The outer Try covers the file conversion, the database work and the rebuild. Any
        ' exception jumps straight to the Catch at the end, and every later step is skipped.
        Try
            ' The .txt path comes from String.Replace, which replaces every ".ily" occurrence:
            ' "app.ily" becomes "app.txt". A path with no ".ily" comes back unchanged, so both
            ' arguments then name the same file. ReverseFile has to run before the connection is
            ' built, because the connection reads from the .txt path.
            ReverseFile(txtFSPath, txtFSPath.Replace(".ily", ".txt"))
            ' Data Source is derived by the same Replace as in the ReverseFile call, so the two
            ' expressions must stay in step if the extension mapping ever changes.
            Dim OleConnectionString As String = "Provider = Microsoft.Jet.OLEDB.4.0 ;Data Source = " & txtFSPath.Replace(".ily", ".txt") & " ; Persist Security Info=False;Data Provider=Microsoft.ACE.OLEDB.12.0"
            ' OleDbTransaction holds an OleDbConnection, not a transaction. The Using block
            ' disposes it on every exit, including the Exit Sub after a failed Open and any
            ' exception thrown inside the block.
            Dim OleDbTransaction As OleDbConnection = New OleDbConnection(OleConnectionString)
            Using OleDbTransaction
                ' One command object serves every branch. The adapter below wraps it as its
                ' SelectCommand, so a Fill runs whatever CommandText the command holds at that
                ' moment. ExecuteNonQuery later runs the text the branch assigned last.
                Dim OleDbCmd As New OleDbCommand
                OleDbCmd.Connection = OleDbTransaction
                OleDbCmd.CommandType = CommandType.Text
                Dim CmdDataAdapter As New OleDbDataAdapter(OleDbCmd)
                Try
                    ' Open is tried on its own so that a connection failure gets a dedicated
                    ' message instead of the full exception text shown by the outer Catch.
                    OleDbTransaction.Open()
                Catch ex As Exception
                    ' MsgBoxRtlReading lays the Hebrew message out right to left.
                    MsgBox("לא ניתן להתחבר ל-AccessDB", MsgBoxStyle.MsgBoxRtlReading, "שגיאת חיבור")
                    ' Exit Sub leaves through the Using, which disposes the connection. The delete
                    ' and rebuild steps after End Using do not run, so the .ily and .txt files
                    ' stay as ReverseFile left them.
                    Exit Sub
                End Try

                If sender.Name = btnChangeColumn2.Name Then
                    ' The column branches build an UPDATE with no WHERE clause, so the new value
                    ' is written into every row of ConstantValues. Single quotes are doubled to
                    ' keep the text inside the SQL string literal: it's becomes 'it''s'.
                    OleDbCmd.CommandText = "Update ConstantValues Set Col2= '" + txtChangeCol2Type.Text.Replace("'", "''") + "';"

                ElseIf sender.Name = btnChangeCol2Type.Name Then
                    ' Same pattern as above: txtChangeCol2TypeValue is written to Col2Type in
                    ' every row.
                    OleDbCmd.CommandText = "Update ConstantValues Set Col2Type = '" + txtChangeCol2TypeValue.Text.Replace("'", "''") + "';"

                ElseIf sender.Name = btnChangeType.Name Then
                    ' btnChangeType and btnChangeVariableType both write ChangeCol3Type2, each
                    ' from its own text box. Whichever button is clicked last decides the stored
                    ' value.
                    OleDbCmd.CommandText = "Update ConstantValues Set ChangeCol3Type2 = '" + txtChangeColType2Value.Text.Replace("'", "''") + "';"

                ElseIf sender.Name = btnRefreshType2.Name Then
                    ' btnRefreshType2 writes the ChangeCol3 column from txtChangeCol3Name. Map
                    ' buttons to columns by this code, not by the button names.
                    OleDbCmd.CommandText = "Update ConstantValues Set ChangeCol3 = '" + txtChangeCol3Name.Text.Replace("'", "''") + "';"

                ElseIf sender.Name = btnChangeVariableType.Name Then
                    OleDbCmd.CommandText = "Update ConstantValues Set ChangeCol3Type2 = '" + txtChangeCol3Type2Name.Text.Replace("'", "''") + "';"

                ElseIf sender.Name = btnSetting06.Name Then
                    ' The setting branches share one pattern. CommandText is set to an empty
                    ' string, Fill runs the shared command into a fresh DataTable, and Rows.Count
                    ' then selects one of two assignments.
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    ' Both arms assign the same text, so the outcome is the same whether the table
                    ' came back empty or populated.
                    If ConstantTable.Rows.Count = 0 Then
                        ' Concatenating a Boolean with strings gives "True" or "False", so the
                        ' command text becomes that single word.
                        OleDbCmd.CommandText = "" & chkSetting06.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting06.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting07.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    ' Here the Fill result isn't stored. As in every branch, only
                    ' ConstantTable.Rows.Count is consulted afterwards.
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting07.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting07.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting08.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' numSetting08.Value is a Decimal. Concatenation turns a value of 5 into
                        ' the text "5", which becomes the entire command text.
                        OleDbCmd.CommandText = "" & numSetting08.Value & ""
                    Else
                        OleDbCmd.CommandText = "" & numSetting08.Value & ""
                    End If

                ElseIf sender.Name = btnSetting09.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & numSetting09.Value & ""
                    Else
                        OleDbCmd.CommandText = "" & numSetting09.Value & ""
                    End If

                ElseIf sender.Name = btnSetting10.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' SelectedValue goes through CStr, and its quotes are doubled by the
                        ' Microsoft.VisualBasic Replace function. This is the same escaping the
                        ' text-box branches get from String.Replace.
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting10.SelectedValue), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting10.SelectedValue), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting11.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & numSetting11.Value & ""
                    Else
                        OleDbCmd.CommandText = "" & numSetting11.Value & ""
                    End If

                ElseIf sender.Name = btnSetting12.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' Text box values get the same quote doubling as the UPDATE branches, so
                        ' it's becomes it''s in the command text.
                        OleDbCmd.CommandText = "" & txtSetting12.Text.Replace("'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & txtSetting12.Text.Replace("'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting13.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting13.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting13.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting14.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & txtSetting14.Text.Replace("'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & txtSetting14.Text.Replace("'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting15.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' Same Decimal-to-text conversion as numSetting08: a value of 12 gives the
                        ' command text "12".
                        OleDbCmd.CommandText = "" & numSetting15.Value & ""
                    Else
                        OleDbCmd.CommandText = "" & numSetting15.Value & ""
                    End If

                ElseIf sender.Name = btnSetting17.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & txtSetting17.Text.Replace("'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & txtSetting17.Text.Replace("'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting18.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & txtSetting18.Text.Replace("'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & txtSetting18.Text.Replace("'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting19.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' Like the other check box branches, the command text is only "True" or
                        ' "False", taken from chkSetting19.Checked.
                        OleDbCmd.CommandText = "" & chkSetting19.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting19.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting20.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting20.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting20.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting21.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting21.SelectedValue), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting21.SelectedValue), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting22.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting22.SelectedValue), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting22.SelectedValue), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting23.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' Same SelectedValue conversion and quote doubling as cmbSetting10,
                        ' applied to cmbSetting23.
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting23.SelectedValue), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting23.SelectedValue), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting24.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting24.SelectedValue), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting24.SelectedValue), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting25.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' Same check box pattern; chkSetting25.Checked alone decides between
                        ' "True" and "False".
                        OleDbCmd.CommandText = "" & chkSetting25.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting25.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting26.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting26.SelectedValue), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting26.SelectedValue), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting27.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting27.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting27.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting28.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting28.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting28.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting29.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting29.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting29.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting30.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting30.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting30.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting31.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' cmbSetting31 is read through SelectedItem rather than SelectedValue, so
                        ' the text is the CStr conversion of the item object itself. cmbSetting36
                        ' below is read the same way.
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting31.SelectedItem), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting31.SelectedItem), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting32.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' numSetting32 follows the Decimal pattern: a value of 3 gives "3".
                        OleDbCmd.CommandText = "" & numSetting32.Value & ""
                    Else
                        OleDbCmd.CommandText = "" & numSetting32.Value & ""
                    End If

                ElseIf sender.Name = btnSetting33.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting33.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting33.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting34.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting34.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting34.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting35.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting35.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting35.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting36.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting36.SelectedItem), "'", "''") & ""
                    Else
                        OleDbCmd.CommandText = "" & Replace(CStr(cmbSetting36.SelectedItem), "'", "''") & ""
                    End If

                ElseIf sender.Name = btnSetting37.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting37.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting37.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting38.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting38.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting38.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting39.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting39.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting39.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting40.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting40.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting40.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting41.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' SelectedIndex is an Integer. It gives "0" for the first item and "-1"
                        ' when nothing is selected, and that number becomes the command text.
                        OleDbCmd.CommandText = "" & cmbSetting41.SelectedIndex & ""
                    Else
                        OleDbCmd.CommandText = "" & cmbSetting41.SelectedIndex & ""
                    End If

                ElseIf sender.Name = btnSetting42.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting42.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting42.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting43.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    Dim RowsFilled As Integer = CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting43.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting43.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting44.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        OleDbCmd.CommandText = "" & chkSetting44.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting44.Checked & ""
                    End If

                ElseIf sender.Name = btnSetting45.Name Then
                    Dim ConstantTable As New DataTable
                    OleDbCmd.CommandText = ""
                    CmdDataAdapter.Fill(ConstantTable)
                    If ConstantTable.Rows.Count = 0 Then
                        ' This is the last branch. After End If, the command holds the text chosen
                        ' by whichever branch matched.
                        OleDbCmd.CommandText = "" & chkSetting45.Checked & ""
                    Else
                        OleDbCmd.CommandText = "" & chkSetting45.Checked & ""
                    End If
                End If

                ' Runs the command on the still-open connection. For the UPDATE branches the
                ' returned count of changed rows is discarded. A provider error here jumps to the
                ' outer Catch before any file step, so the .ily is not passed to
                ' DeleteOriginalFile.
                OleDbCmd.ExecuteNonQuery

                ' Closing inside the Using releases the connection before the file steps below act
                ' on the same .txt and .ily paths.
                OleDbTransaction.Close()
            End Using
            ' Order matters here. The .ily path goes to DeleteOriginalFile before
            ' BuildTelsarexFormatFile receives that same path as its target. If the build throws,
            ' the .ily call has already been made and the .txt is not deleted.
            DeleteOriginalFile(txtFSPath)
            ' The arguments are source .txt then target .ily, the reverse of the ReverseFile call
            ' at the top.
            BuildTelsarexFormatFile(txtFSPath.Replace(".ily", ".txt"), txtFSPath)
            ' The .txt is handed to DeleteOriginalFile only after the build has used it as its
            ' source.
            DeleteOriginalFile(txtFSPath.Replace(".ily", ".txt"))
            ' The success message appears only after all three file steps have returned.
            MsgBox("הנתונים עודכנו בהצלחה", MsgBoxStyle.MsgBoxRtlReading, "הנתונים עודכנו")
        Catch ex As Exception
            ' Shows ex.ToString, including the exception type and stack trace, for any failure
            ' other than the Open attempt: ReverseFile, Fill, ExecuteNonQuery or the file steps.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
