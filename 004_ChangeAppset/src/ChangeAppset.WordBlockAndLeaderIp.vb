' Two button handlers change one value inside a packed configuration file by passing it through a
' Jet database. Each handler calls ReverseFile to make a sibling .ipk file from PackedConfigPath
' and opens that file with OleDb. It then inserts or updates one column in a table chosen by
' AeinfVariantRadio. Finally it deletes the packed file, rebuilds it from the .ipk file and
' deletes the .ipk file. The rebuild reads the .ipk file, so it must run after the connection is
' disposed and before that file is deleted.
Imports System.Data.OleDb
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the packed configuration; every handler gets the working database path by replacing
    ''' ".bak" with ".ipk", so C:\cfg\site.bak becomes C:\cfg\site.ipk, and a path with no ".bak"
    ''' yields the same string for both.
    ''' </summary>
    Private PackedConfigPath As String
    ''' <summary>
    ''' When checked, handlers use the aeinf tables with the first database password; otherwise they
    ''' use the SENTRAL/sentral tables with the second password.
    ''' </summary>
    Friend WithEvents AeinfVariantRadio As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Its Decimal value is the single command parameter written to ID_AEINF_OPT or
    ''' IdPostCustomWordBlock.
    ''' </summary>
    Friend WithEvents WordBlockNumeric As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Its raw text is stored as master_ip or nodeip once it passes the four-part check.
    ''' </summary>
    Friend WithEvents LeaderIpTextBox As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The branch on AeinfVariantRadio only changes the password, table and column; the file steps
    ''' around the database are the same in both branches.
    ''' </summary>
    Private Sub UpdateWordBlockButton_Click(sender As Object, e As EventArgs) Handles UpdateWordBlockButton.Click
        Dim connectionString As String
        Dim connection As OleDbConnection
        Dim dtItems As DataTable
        Dim cmdItems As OleDbCommand
        Dim adapter As OleDbDataAdapter
        Dim x As Integer
        Try
            If (AeinfVariantRadio.Checked = True) Then
                ' The .ipk file must exist before the connection string below points Jet at it.
                ReverseFile(PackedConfigPath, PackedConfigPath.Replace(".bak", ".ipk"))
                connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PackedConfigPath.Replace(".bak", ".ipk") & ";Jet OLEDB:Database Password=<database-password>;"
                connection = New OleDbConnection(connectionString)
                Try
                    cmdItems = New OleDbCommand
                    cmdItems.Connection = connection
                    cmdItems.CommandType = CommandType.Text
                    adapter = New OleDbDataAdapter(cmdItems)
                    Try
                        ' If opening fails, Exit Sub still runs the outer Finally, so the
                        ' connection is disposed, but the delete and rebuild steps are skipped and
                        ' the packed file stays as it was.
                        connection.Open()
                    Catch ex As Exception
                        MsgBox("دسترسي به دیتابیزدارای مشکل است", MsgBoxStyle.MsgBoxRtlReading, "توجه")
                        Exit Sub
                    End Try
                    dtItems = New DataTable
                    ' Reads at most one row only to learn whether the table is empty; the command
                    ' has no parameters yet, so the same command object can be reused for the
                    ' write.
                    cmdItems.CommandText = "Select top 1  * from aeinf_opt"
                    x = adapter.Fill(dtItems)
                    ' An empty table gets a new row holding only this column; otherwise the UPDATE
                    ' has no WHERE clause and sets the column on every row.
                    If dtItems.Rows.Count = 0 Then
                        cmdItems.CommandText = "INSERT INTO aeinf_opt (ID_AEINF_OPT) Values (?)"
                    Else
                        cmdItems.CommandText = "UPDATE aeinf_opt Set ID_AEINF_OPT = ?"
                    End If
                    ' OleDb binds ? placeholders by position, so the name @Value plays no part in
                    ' matching; the one parameter fills the one placeholder in either statement.
                    cmdItems.Parameters.AddWithValue("@Value", WordBlockNumeric.Value)
                    x = cmdItems.ExecuteNonQuery
                    connection.Close()
                Finally
                    ' Dispose runs on both the normal path and the early exit, releasing the
                    ' database file before it is read or deleted.
                    If Not (connection Is Nothing) Then
                        DirectCast(connection, IDisposable).Dispose()
                    End If
                End Try
                ' Remove the old packed file, write a new one at the same path from the edited
                ' .ipk file, then remove the .ipk working copy.
                DeleteOriginalFile(PackedConfigPath)
                BuildTelsarexFormatFile(PackedConfigPath.Replace(".bak", ".ipk"), PackedConfigPath)
                DeleteOriginalFile(PackedConfigPath.Replace(".bak", ".ipk"))
                MsgBox("قرار گيري هر ورد بلوكي در پست شمار در كانفيگ به روز رسانی شد.", MsgBoxStyle.MsgBoxRtlReading, "گوناگون")
            Else
                ' Same sequence as the aeinf branch, against SENTRAL_UNITOTHER with the second
                ' password.
                ReverseFile(PackedConfigPath, PackedConfigPath.Replace(".bak", ".ipk"))
                connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PackedConfigPath.Replace(".bak", ".ipk") & ";Jet OLEDB:Database Password=<database-password-2>;"
                connection = New OleDbConnection(connectionString)
                Try
                    cmdItems = New OleDbCommand
                    cmdItems.Connection = connection
                    cmdItems.CommandType = CommandType.Text
                    adapter = New OleDbDataAdapter(cmdItems)
                    Try
                        connection.Open()
                    Catch ex As Exception
                        MsgBox("دسترسي به دیتابیزدارای مشکل است", MsgBoxStyle.MsgBoxRtlReading, "توجه")
                        Exit Sub
                    End Try
                    dtItems = New DataTable
                    cmdItems.CommandText = "Select top 1  * from SENTRAL_UNITOTHER"
                    x = adapter.Fill(dtItems)
                    If dtItems.Rows.Count = 0 Then
                        cmdItems.CommandText = "INSERT INTO SENTRAL_UNITOTHER (IdPostCustomWordBlock) Values (?)"
                    Else
                        cmdItems.CommandText = "UPDATE SENTRAL_UNITOTHER Set IdPostCustomWordBlock = ?"
                    End If
                    cmdItems.Parameters.AddWithValue("@Value", WordBlockNumeric.Value)
                    x = cmdItems.ExecuteNonQuery
                    connection.Close()
                Finally
                    If Not (connection Is Nothing) Then
                        DirectCast(connection, IDisposable).Dispose()
                    End If
                End Try
                DeleteOriginalFile(PackedConfigPath)
                BuildTelsarexFormatFile(PackedConfigPath.Replace(".bak", ".ipk"), PackedConfigPath)
                DeleteOriginalFile(PackedConfigPath.Replace(".bak", ".ipk"))
                MsgBox("قرار گيري هر ورد بلوكي در پست شمار در كانفيگ به روز رسانی شد.", MsgBoxStyle.MsgBoxRtlReading, "گوناگون")
            End If
        Catch ex As Exception
            ' Any other failure, including one in ReverseFile or the rebuild steps, is shown as
            ' the full exception text; files already created or deleted by then are left as they
            ' are.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the leader node IP using the same unpack, insert-or-update and repack sequence as the
    ''' word-block handler.
    ''' </summary>
    Private Sub UpdateLeaderIpButton_Click(sender As Object, e As EventArgs) Handles UpdateLeaderIpButton.Click
        Dim connectionString As String
        Dim connection As OleDbConnection
        Dim dtItems As DataTable
        Dim cmdItems As OleDbCommand
        Dim adapter As OleDbDataAdapter
        Try
            If (LeaderIpTextBox.Text.Split("."c).Length = 4) Then
                If (AeinfVariantRadio.Checked = True) Then
                    ReverseFile(PackedConfigPath, PackedConfigPath.Replace(".bak", ".ipk"))
                    connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PackedConfigPath.Replace(".bak", ".ipk") & ";Jet OLEDB:Database Password=<database-password>;"
                    connection = New OleDbConnection(connectionString)
                    Try
                        cmdItems = New OleDbCommand
                        cmdItems.Connection = connection
                        cmdItems.CommandType = CommandType.Text
                        adapter = New OleDbDataAdapter(cmdItems)
                        Try
                            connection.Open()
                        Catch ex As Exception
                            MsgBox("دسترسي به دیتابیزدارای مشکل است", MsgBoxStyle.MsgBoxRtlReading, "توجه")
                            Exit Sub
                        End Try
                        dtItems = New DataTable
                        ' In this variant the leader address lives in aeinf_chl.master_ip, so a
                        ' row is inserted only when the table is empty.
                        cmdItems.CommandText = "Select top 1  * from aeinf_chl"
                        adapter.Fill(dtItems)
                        If dtItems.Rows.Count = 0 Then
                            cmdItems.CommandText = "INSERT INTO aeinf_chl (master_ip) Values (?)"
                        Else
                            cmdItems.CommandText = "UPDATE aeinf_chl Set master_ip = ?"
                        End If
                        ' The text is bound as a string parameter, not concatenated into the SQL,
                        ' so its dots and digits reach the column unchanged.
                        cmdItems.Parameters.AddWithValue("@Value", LeaderIpTextBox.Text)
                        cmdItems.ExecuteNonQuery
                        connection.Close()
                    Finally
                        If Not (connection Is Nothing) Then
                            DirectCast(connection, IDisposable).Dispose()
                        End If
                    End Try
                    ' Same rebuild order as the word-block handler: the packed file is replaced
                    ' only after the .ipk connection has been disposed.
                    DeleteOriginalFile(PackedConfigPath)
                    BuildTelsarexFormatFile(PackedConfigPath.Replace(".bak", ".ipk"), PackedConfigPath)
                    DeleteOriginalFile(PackedConfigPath.Replace(".bak", ".ipk"))
                    MsgBox("به روز رساني آي پي نود ليدر در كانفيكي به روز رسانی شد.", MsgBoxStyle.MsgBoxRtlReading, "گوناگون")
                Else
                    ReverseFile(PackedConfigPath, PackedConfigPath.Replace(".bak", ".ipk"))
                    connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PackedConfigPath.Replace(".bak", ".ipk") & ";Jet OLEDB:Database Password=<database-password-2>;"
                    connection = New OleDbConnection(connectionString)
                    Try
                        cmdItems = New OleDbCommand
                        cmdItems.Connection = connection
                        cmdItems.CommandType = CommandType.Text
                        adapter = New OleDbDataAdapter(cmdItems)
                        Try
                            connection.Open()
                        Catch ex As Exception
                            MsgBox("دسترسي به دیتابیزدارای مشکل است", MsgBoxStyle.MsgBoxRtlReading, "توجه")
                            Exit Sub
                        End Try
                        dtItems = New DataTable
                        ' In this variant the leader address lives in sentral_leadip.nodeip; an
                        ' existing table has every row updated.
                        cmdItems.CommandText = "Select top 1  * from sentral_leadip"
                        adapter.Fill(dtItems)
                        If dtItems.Rows.Count = 0 Then
                            cmdItems.CommandText = "INSERT INTO sentral_leadip (nodeip) Values (?)"
                        Else
                            cmdItems.CommandText = "UPDATE sentral_leadip Set nodeip = ?"
                        End If
                        cmdItems.Parameters.AddWithValue("@Value", LeaderIpTextBox.Text)
                        cmdItems.ExecuteNonQuery()
                        connection.Close()
                    Finally
                        If Not (connection Is Nothing) Then
                            DirectCast(connection, IDisposable).Dispose()
                        End If
                    End Try
                    ' The packed file at PackedConfigPath is rewritten from the edited .ipk copy,
                    ' which is then deleted.
                    DeleteOriginalFile(PackedConfigPath)
                    BuildTelsarexFormatFile(PackedConfigPath.Replace(".bak", ".ipk"), PackedConfigPath)
                    DeleteOriginalFile(PackedConfigPath.Replace(".bak", ".ipk"))
                    MsgBox("به روز رساني آي پي نود ليدر در كانفيكي به روز رسانی شد.", MsgBoxStyle.MsgBoxRtlReading, "گوناگون")
                End If
            Else
                ' A rejected address shows this message without creating, opening or deleting any
                ' file.
                MsgBox("Ip صحيح نيست", MsgBoxStyle.MsgBoxRtlReading, "توجه")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
