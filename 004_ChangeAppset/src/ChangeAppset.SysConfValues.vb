' Four button handlers each write one NumericUpDown value into a database file and then rebuild
' the file at strFileName. Each handler follows the same path. It calls ReverseFile to get a
' working path, which a fixed substring Replace derives from strFileName. It opens an OleDb
' connection on that working path and runs a query, then picks one of two statements by whether
' the query returned rows and executes it. After closing the connection it calls
' DeleteOriginalFile on strFileName, rebuilds strFileName from the working path and deletes the
' working path. The handlers share only strFileName and differ only in the control they read and
' their command texts.
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the file every handler edits. It is not assigned in this class, so it must hold a
    ''' path before any button is pressed. If it is Nothing, the first Replace throws
    ''' NullReferenceException, and the outer Catch shows that as exception text. The working path
    ''' always comes from the same Replace, so a path without the searched substring gives a working
    ''' path equal to strFileName.
    ''' </summary>
    Private strFileName As String
    ''' <summary>
    ''' Each of these four controls feeds exactly one handler: TypeDS goes to Button4, BP_Code to
    ''' Button5, DS_ID to Button7 and Price_ID to Button8. Their Value is Decimal and is put into
    ''' the SQL text through CStr.
    ''' </summary>
    Friend WithEvents SysConf_New_TypeDS As System.Windows.Forms.NumericUpDown
    Friend WithEvents SysConf_New_BP_Code As System.Windows.Forms.NumericUpDown
    Friend WithEvents SysConf_New_DS_ID As System.Windows.Forms.NumericUpDown
    Friend WithEvents SysConf_New_Price_ID As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Writes SysConf_New_TypeDS into the working database. Button5, Button7 and Button8 repeat
    ''' these steps with their own control and query texts, so a change to the flow must be made in
    ''' all four.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            ' Runs before the connection string is built. The strFileName argument is the source
            ' and the Replace result is the second argument, and the connection below opens that
            ' second path, not strFileName.
            ReverseFile(strFileName, strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            ' Fixed provider text goes around the working path, so the OLE DB provider opens the
            ' file ReverseFile was given as its destination. The second Replace here must match
            ' the one in the ReverseFile call, or the connection opens a different file.
            Dim oleDbConnectionString As String = Chr(172) + Chr(185) + Chr(171) + Chr(180) + Chr(135) + Chr(131) + Chr(156) + Chr(168) + Chr(143) + Chr(168) + Chr(132) + Chr(141) + Chr(173) + Chr(155) + Chr(164) + Chr(184) + Chr(172) + Chr(143) + Chr(183) + Chr(134) + " " + strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)) + Chr(160) + Chr(191) + Chr(158) + Chr(148) + Chr(156) + Chr(168)
            Using cn As New OleDb.OleDbConnection(oleDbConnectionString)
                Dim command As New OleDb.OleDbCommand
                command.Connection = cn
                command.CommandType = CommandType.Text
                ' The adapter wraps this same command object, so every later CommandText
                ' assignment also changes its select command. Fill runs on the connection that is
                ' already open and leaves it open for ExecuteNonQuery.
                Dim adapter As New System.Data.OleDb.OleDbDataAdapter(command)
                Try
                    ' Opened explicitly so that a failure can be told apart from query errors and
                    ' reported with its own message.
                    cn.Open()
                Catch ex As Exception
                    ' Exit Sub inside Using still disposes the connection. The delete and rebuild
                    ' steps below are skipped, so strFileName and whatever ReverseFile produced
                    ' are left as they are.
                    MsgBox(Chr(171) + Chr(190) + Chr(150) + Chr(133) + Chr(183) + Chr(134) + " " + Chr(171) + Chr(181) + Chr(139) + Chr(137) + Chr(190) + Chr(190) + Chr(178) + " " + Chr(171) + Chr(179) + Chr(187) + Chr(185) + Chr(135) + " " + Chr(159) + Chr(172) + Chr(190) + Chr(160) + Chr(184) + Chr(143) + Chr(156) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(175) + Chr(134) + Chr(184) + Chr(156) + " " + Chr(171) + Chr(168) + Chr(152) + Chr(168) + Chr(144) + Chr(172))
                    Exit Sub
                End Try
                Dim dt As New System.Data.DataTable
                command.CommandText = Chr(147) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + " " + Chr(172) + Chr(144) + Chr(172) + Chr(136) + Chr(190) + Chr(184) + " " + Chr(164) + Chr(190) + Chr(181) + Chr(172) + Chr(152) + Chr(176) + " " + Chr(154) + Chr(188) + Chr(148)
                ' Loads the result of the first query only to count its rows, and no column value
                ' is read. For example, a count of 0 selects the first statement, while a count of
                ' 1 or more selects the second.
                adapter.Fill(dt)
                If dt.Rows.Count = 0 Then
                    ' CStr formats the Decimal with the current culture, so a value of 5 becomes
                    ' "5". A fractional value such as 2.5 may appear as "2.5" or "2,5", depending
                    ' on the machine.
                    command.CommandText = Chr(132) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + Chr(186) + Chr(158) + Chr(172) + " (" + Chr(164) + Chr(190) + CStr(SysConf_New_TypeDS.Value) + "," + Chr(164) + Chr(190) + ", " + Chr(187) + Chr(191) + ")" + Chr(134) + Chr(182) + Chr(173) + Chr(144) + Chr(172) + " " + Chr(150) + Chr(183) + Chr(186) + Chr(172)
                Else
                    command.CommandText = Chr(159) + Chr(172) + Chr(187) + Chr(141) + " " + Chr(187) + Chr(190) + Chr(183) + Chr(181) + Chr(187) + " " + Chr(159) + Chr(135) + Chr(173) + Chr(160) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + ", " + Chr(147) + Chr(190) + " " + Chr(190) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + "=" + Chr(187) + Chr(190) + Chr(186) + Chr(183) + CStr(SysConf_New_TypeDS.Value) + " " + Chr(159) + Chr(135) + Chr(172) + Chr(182) + Chr(173) + Chr(190) + " " + Chr(164) + Chr(188) + Chr(148) + " " + Chr(171) + Chr(164) + Chr(190) + " = " + Chr(181) + Chr(185) + Chr(190) + Chr(172)
                End If
                ' Executes whichever text was assigned last on the still-open connection. The
                ' returned count of affected rows is discarded.
                command.ExecuteNonQuery()
                ' The connection must be closed before the file steps, because the working file is
                ' the database this connection holds open.
                cn.Close()
            End Using
            ' The order matters: strFileName is removed first, then rebuilt from the edited
            ' working file, and only then is the working file deleted. Reversing the last two
            ' steps would delete the source before the rebuild reads it.
            DeleteOriginalFile(strFileName)
            BuildTelsarexFormatFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)), strFileName)
            DeleteOriginalFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))

            ' Reached only after every file step has returned without throwing. MsgBoxRtlReading
            ' lays the fixed text out right to left.
            MsgBox(Chr(187) + Chr(158) + Chr(156) + Chr(168) + Chr(143) + Chr(160) + Chr(168) + Chr(184) + Chr(190) + Chr(148) + Chr(167) + " " + Chr(171) + Chr(190) + Chr(150) + Chr(184) + Chr(168) + Chr(144) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(159) + Chr(160) + Chr(168) + Chr(172) + Chr(168) + Chr(190) + Chr(185) + Chr(167))
        Catch ex As Exception
            ' Catches failures from ReverseFile, Fill, ExecuteNonQuery and the file steps alike,
            ' and shows the full exception text, stack included. The steps that already ran are
            ' not undone.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as Button4_Click, except that the value comes from SysConf_New_BP_Code and the
    ''' query texts differ.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            ' Must stay identical to the Replace in the connection string and in the rebuild calls
            ' below, since all three must name the same working file.
            ReverseFile(strFileName, strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            Dim oleDbConnectionString As String = Chr(172) + Chr(185) + Chr(171) + Chr(180) + Chr(135) + Chr(131) + Chr(156) + Chr(168) + Chr(143) + Chr(168) + Chr(132) + Chr(141) + Chr(173) + Chr(155) + Chr(164) + Chr(184) + Chr(172) + Chr(143) + Chr(183) + Chr(134) + " " + strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)) + Chr(160) + Chr(191) + Chr(158) + Chr(148) + Chr(156) + Chr(168)
            Using cn As New OleDb.OleDbConnection(oleDbConnectionString)
                Dim command As New OleDb.OleDbCommand
                command.Connection = cn
                command.CommandType = CommandType.Text
                Dim adapter As New System.Data.OleDb.OleDbDataAdapter(command)
                Try
                    cn.Open()
                Catch ex As Exception
                    MsgBox(Chr(171) + Chr(190) + Chr(150) + Chr(133) + Chr(183) + Chr(134) + " " + Chr(171) + Chr(181) + Chr(139) + Chr(137) + Chr(190) + Chr(190) + Chr(178) + " " + Chr(171) + Chr(179) + Chr(187) + Chr(185) + Chr(135) + " " + Chr(159) + Chr(172) + Chr(190) + Chr(160) + Chr(184) + Chr(143) + Chr(156) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(175) + Chr(134) + Chr(184) + Chr(156) + " " + Chr(171) + Chr(168) + Chr(152) + Chr(168) + Chr(144) + Chr(172))
                    ' Leaves the handler with no success message. Any earlier ReverseFile output
                    ' is not cleaned up.
                    Exit Sub
                End Try
                Dim dt As New System.Data.DataTable
                command.CommandText = Chr(147) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + " " + Chr(172) + Chr(144) + Chr(172) + Chr(136) + Chr(190) + Chr(184) + " " + Chr(134) + Chr(168) + Chr(156) + Chr(131) + Chr(184) + " " + Chr(164) + Chr(190) + Chr(181) + Chr(172) + Chr(152) + Chr(176) + " " + Chr(154) + Chr(188) + Chr(148)
                ' The row count of this query decides between the two statements below. Which row
                ' set it reads depends only on the fixed text above, not on the control's value.
                adapter.Fill(dt)
                If dt.Rows.Count = 0 Then
                    ' The control value is concatenated straight into the SQL, so its formatted
                    ' text becomes part of the statement executed below.
                    command.CommandText = Chr(132) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + Chr(186) + Chr(158) + Chr(172) + " (" + Chr(164) + Chr(190) + CStr(SysConf_New_BP_Code.Value) + "," + Chr(160) + Chr(168) + Chr(156) + Chr(131) + Chr(184) + ", " + Chr(187) + Chr(191) + ")" + Chr(134) + Chr(182) + Chr(173) + Chr(144) + Chr(172) + " " + Chr(150) + Chr(183) + Chr(186) + Chr(172)
                Else
                    command.CommandText = Chr(159) + Chr(172) + Chr(187) + Chr(141) + " " + Chr(160) + Chr(168) + Chr(156) + Chr(131) + Chr(184) + Chr(183) + Chr(181) + Chr(187) + " " + Chr(159) + Chr(135) + Chr(173) + Chr(160) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + ", " + Chr(147) + Chr(190) + Chr(160) + Chr(168) + Chr(156) + Chr(131) + Chr(184) + " " + Chr(190) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + "=" + Chr(187) + Chr(190) + Chr(186) + Chr(183) + CStr(SysConf_New_BP_Code.Value) + " " + Chr(159) + Chr(135) + Chr(172) + Chr(182) + Chr(173) + Chr(190) + " " + Chr(164) + Chr(188) + Chr(148) + " " + Chr(171) + Chr(164) + Chr(190) + " = " + Chr(181) + Chr(185) + Chr(190) + Chr(172)
                End If
                command.ExecuteNonQuery()
                cn.Close()
            End Using
            ' Runs only after End Using, by which point the connection to the working file has
            ' been disposed.
            DeleteOriginalFile(strFileName)
            BuildTelsarexFormatFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)), strFileName)
            DeleteOriginalFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            MsgBox(Chr(187) + Chr(158) + Chr(156) + Chr(168) + Chr(143) + Chr(160) + Chr(168) + Chr(184) + Chr(190) + Chr(148) + Chr(167) + " " + Chr(171) + Chr(190) + Chr(150) + Chr(184) + Chr(168) + Chr(144) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(159) + Chr(160) + Chr(168) + Chr(172) + Chr(168) + Chr(190) + Chr(185) + Chr(167))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Button4_Click, except that the value comes from SysConf_New_DS_ID.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            ReverseFile(strFileName, strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            ' The connection string embeds the working path, so a path containing characters the
            ' provider treats as separators changes how the string is parsed.
            Dim oleDbConnectionString As String = Chr(172) + Chr(185) + Chr(171) + Chr(180) + Chr(135) + Chr(131) + Chr(156) + Chr(168) + Chr(143) + Chr(168) + Chr(132) + Chr(141) + Chr(173) + Chr(155) + Chr(164) + Chr(184) + Chr(172) + Chr(143) + Chr(183) + Chr(134) + " " + strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)) + Chr(160) + Chr(191) + Chr(158) + Chr(148) + Chr(156) + Chr(168)
            Using cn As New OleDb.OleDbConnection(oleDbConnectionString)
                Dim command As New OleDb.OleDbCommand
                command.Connection = cn
                command.CommandType = CommandType.Text
                Dim adapter As New System.Data.OleDb.OleDbDataAdapter(command)
                Try
                    cn.Open()
                Catch ex As Exception
                    ' This is the same message and title used by the other three handlers for a
                    ' failed Open.
                    MsgBox(Chr(171) + Chr(190) + Chr(150) + Chr(133) + Chr(183) + Chr(134) + " " + Chr(171) + Chr(181) + Chr(139) + Chr(137) + Chr(190) + Chr(190) + Chr(178) + " " + Chr(171) + Chr(179) + Chr(187) + Chr(185) + Chr(135) + " " + Chr(159) + Chr(172) + Chr(190) + Chr(160) + Chr(184) + Chr(143) + Chr(156) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(175) + Chr(134) + Chr(184) + Chr(156) + " " + Chr(171) + Chr(168) + Chr(152) + Chr(168) + Chr(144) + Chr(172))
                    Exit Sub
                End Try
                Dim dt As New System.Data.DataTable
                command.CommandText = Chr(147) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + " " + Chr(172) + Chr(144) + Chr(172) + Chr(136) + Chr(190) + Chr(184) + " " + Chr(132) + Chr(181) + Chr(159) + Chr(180) + " " + Chr(164) + Chr(190) + Chr(181) + Chr(172) + Chr(152) + Chr(176) + " " + Chr(154) + Chr(188) + Chr(148)
                ' With zero rows the first text is used, and otherwise the second. For example, a
                ' table returning three rows still runs the second statement exactly once.
                adapter.Fill(dt)
                If dt.Rows.Count = 0 Then
                    command.CommandText = Chr(132) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + Chr(186) + Chr(158) + Chr(172) + " (" + Chr(164) + Chr(190) + CStr(SysConf_New_DS_ID.Value) + "," + Chr(132) + Chr(181) + Chr(159) + Chr(180) + ", " + Chr(187) + Chr(191) + ")" + Chr(134) + Chr(182) + Chr(173) + Chr(144) + Chr(172) + " " + Chr(150) + Chr(183) + Chr(186) + Chr(172)
                Else
                    command.CommandText = Chr(159) + Chr(172) + Chr(187) + Chr(141) + " " + Chr(132) + Chr(181) + Chr(159) + Chr(180) + Chr(183) + Chr(181) + Chr(187) + " " + Chr(159) + Chr(135) + Chr(173) + Chr(160) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + ", " + Chr(147) + Chr(190) + Chr(132) + Chr(181) + Chr(159) + Chr(180) + " " + Chr(190) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + "=" + Chr(187) + Chr(190) + Chr(186) + Chr(183) + CStr(SysConf_New_DS_ID.Value) + " " + Chr(159) + Chr(135) + Chr(172) + Chr(182) + Chr(173) + Chr(190) + " " + Chr(164) + Chr(188) + Chr(148) + " " + Chr(171) + Chr(164) + Chr(190) + " = " + Chr(181) + Chr(185) + Chr(190) + Chr(172)
                End If
                ' Exceptions from a bad statement here reach the outer Catch, so the delete and
                ' rebuild steps are skipped and strFileName keeps its earlier content.
                command.ExecuteNonQuery()
                cn.Close()
            End Using
            ' If the working path equals strFileName, this deletes the only copy before the
            ' rebuild reads it.
            DeleteOriginalFile(strFileName)
            BuildTelsarexFormatFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)), strFileName)
            DeleteOriginalFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            MsgBox(Chr(187) + Chr(158) + Chr(156) + Chr(168) + Chr(143) + Chr(160) + Chr(168) + Chr(184) + Chr(190) + Chr(148) + Chr(167) + " " + Chr(171) + Chr(190) + Chr(150) + Chr(184) + Chr(168) + Chr(144) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(159) + Chr(160) + Chr(168) + Chr(172) + Chr(168) + Chr(190) + Chr(185) + Chr(167))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as Button4_Click, except that the value comes from SysConf_New_Price_ID.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            ' Every run starts over from the current strFileName, so pressing the buttons one
            ' after another applies each change to the file produced by the previous run.
            ReverseFile(strFileName, strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            Dim oleDbConnectionString As String = Chr(172) + Chr(185) + Chr(171) + Chr(180) + Chr(135) + Chr(131) + Chr(156) + Chr(168) + Chr(143) + Chr(168) + Chr(132) + Chr(141) + Chr(173) + Chr(155) + Chr(164) + Chr(184) + Chr(172) + Chr(143) + Chr(183) + Chr(134) + " " + strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)) + Chr(160) + Chr(191) + Chr(158) + Chr(148) + Chr(156) + Chr(168)
            Using cn As New OleDb.OleDbConnection(oleDbConnectionString)
                Dim command As New OleDb.OleDbCommand
                command.Connection = cn
                command.CommandType = CommandType.Text
                Dim adapter As New System.Data.OleDb.OleDbDataAdapter(command)
                Try
                    cn.Open()
                Catch ex As Exception
                    MsgBox(Chr(171) + Chr(190) + Chr(150) + Chr(133) + Chr(183) + Chr(134) + " " + Chr(171) + Chr(181) + Chr(139) + Chr(137) + Chr(190) + Chr(190) + Chr(178) + " " + Chr(171) + Chr(179) + Chr(187) + Chr(185) + Chr(135) + " " + Chr(159) + Chr(172) + Chr(190) + Chr(160) + Chr(184) + Chr(143) + Chr(156) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(175) + Chr(134) + Chr(184) + Chr(156) + " " + Chr(171) + Chr(168) + Chr(152) + Chr(168) + Chr(144) + Chr(172))
                    Exit Sub
                End Try
                Dim dt As New System.Data.DataTable
                command.CommandText = Chr(147) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + " " + Chr(172) + Chr(144) + Chr(172) + Chr(136) + Chr(190) + Chr(184) + " " + Chr(152) + Chr(181) + Chr(183) + Chr(182) + Chr(144) + Chr(190) + Chr(187) + Chr(185) + " " + Chr(164) + Chr(190) + Chr(181) + Chr(172) + Chr(152) + Chr(176) + " " + Chr(154) + Chr(188) + Chr(148)
                ' Fill adds rows to the new, empty DataTable, so the count reflects only this
                ' query.
                adapter.Fill(dt)
                If dt.Rows.Count = 0 Then
                    command.CommandText = Chr(132) + Chr(172) + Chr(173) + Chr(171) + Chr(160) + Chr(186) + Chr(158) + Chr(172) + " (" + Chr(164) + Chr(190) + CStr(SysConf_New_Price_ID.Value) + "," + Chr(152) + Chr(181) + Chr(183) + Chr(182) + Chr(144) + Chr(190) + Chr(187) + Chr(185) + ", " + Chr(187) + Chr(191) + ")" + Chr(134) + Chr(182) + Chr(173) + Chr(144) + Chr(172) + " " + Chr(150) + Chr(183) + Chr(186) + Chr(172)
                Else
                    ' The second statement is built from the value at the time of the click, after
                    ' Fill has run. Changing the control during the call has no effect.
                    command.CommandText = Chr(159) + Chr(172) + Chr(187) + Chr(141) + " " + Chr(152) + Chr(181) + Chr(183) + Chr(182) + Chr(144) + Chr(190) + Chr(187) + Chr(185) + " " + Chr(159) + Chr(135) + Chr(173) + Chr(160) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + ", " + Chr(147) + Chr(190) + Chr(152) + Chr(181) + Chr(183) + Chr(182) + Chr(144) + Chr(190) + Chr(187) + Chr(185) + " " + Chr(190) + Chr(134) + Chr(150) + Chr(183) + Chr(186) + Chr(172) + "=" + Chr(187) + Chr(190) + Chr(186) + Chr(183) + CStr(SysConf_New_Price_ID.Value) + " " + Chr(159) + Chr(135) + Chr(172) + Chr(182) + Chr(173) + Chr(190) + " " + Chr(164) + Chr(188) + Chr(148) + " " + Chr(171) + Chr(164) + Chr(190) + " = " + Chr(181) + Chr(185) + Chr(190) + Chr(172)
                End If
                command.ExecuteNonQuery()
                cn.Close()
            End Using
            ' Same three-step sequence as in the other handlers: delete, rebuild into strFileName,
            ' then delete the working file.
            DeleteOriginalFile(strFileName)
            BuildTelsarexFormatFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)), strFileName)
            DeleteOriginalFile(strFileName.Replace(Chr(167) + Chr(185) + Chr(135) + Chr(151) + Chr(172), Chr(167) + Chr(137) + Chr(168) + Chr(183) + Chr(145)))
            MsgBox(Chr(187) + Chr(158) + Chr(156) + Chr(168) + Chr(143) + Chr(160) + Chr(168) + Chr(184) + Chr(190) + Chr(148) + Chr(167) + " " + Chr(171) + Chr(190) + Chr(150) + Chr(184) + Chr(168) + Chr(144) + Chr(172), MsgBoxStyle.MsgBoxRtlReading, Chr(159) + Chr(160) + Chr(168) + Chr(172) + Chr(168) + Chr(190) + Chr(185) + Chr(167))
        Catch ex As Exception
            ' The exception text may include the working path and the failing SQL as passed to the
            ' provider.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
