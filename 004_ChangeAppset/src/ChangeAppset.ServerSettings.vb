' Edits single settings in an Access database that is kept on disk as a .bak file. Each button
' handler calls ReverseFile to produce an .mdb from the .bak, opens the .mdb through the Jet OLE
' DB provider and runs one UPDATE on Table1 with a value from a text box. It then deletes the
' .bak, rebuilds it from the edited .mdb with BuildTelsarexFormatFile and deletes the .mdb. The
' handlers share the DirectoryName field as the .bak path and differ in the column and text box
' they use. A failure partway leaves whatever files exist at that point.
Imports System.Data.OleDb
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full path of the settings .bak file, which every handler reads. It is not assigned in these
    ''' handlers, so it must be set before any button is clicked; if it is Nothing, the first
    ''' Replace call throws and the outer Catch reports it.
    ''' </summary>
    Dim DirectoryName As String

    ''' <summary>
    ''' TextBox4 and TextBox3 supply ServerName for Button1 and Button2, and TextBox2 supplies
    ''' PassWord for cmdLocal.
    ''' </summary>
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Writes TextBox4 to the ServerName column through the full decode, update and rebuild cycle.
    ''' </summary>
    Private Sub cmdRootpass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Replace changes every occurrence of ".bak" in the path, e.g. D:\a.bak\s.bak becomes
            ' D:\a.mdb\s.mdb, so the same expression is repeated wherever the .mdb path is needed.
            ReverseFile(DirectoryName, DirectoryName.Replace(".bak", ".mdb"))
            ' The Jet 4.0 provider opens the .mdb by file path and exists only as a 32-bit
            ' provider, so the process must run as 32-bit.
            Dim strAccessConn As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;DATA SOURCE=" & DirectoryName.Replace(".bak", ".mdb") & ";Persist Security Info=False"
            Using accessConn As New OleDbConnection(strAccessConn)
                Dim cmd As New OleDbCommand
                cmd.Connection = accessConn
                cmd.CommandType = CommandType.Text
                Dim accessDA As New OleDbDataAdapter(cmd)
                Try
                    accessConn.Open()
                Catch acex As Exception
                    ' Exit Sub leaves before any deletion, so the .bak stays as it was and the
                    ' .mdb written by ReverseFile stays on disk. The message omits the exception
                    ' text.
                    MsgBox("Access Error -- ", MsgBoxStyle.MsgBoxRtlReading, "Error")
                    Exit Sub
                End Try
                ' With no WHERE clause the UPDATE sets ServerName in every row of Table1. If the
                ' table is empty, nothing changes and no error is raised.
                cmd.CommandText = "UPDATE Table1 SET ServerName = ? "
                ' OLE DB binds ? placeholders by position, not by name, so "@ServerName" is only a
                ' label and parameter order must match placeholder order. AddWithValue types it
                ' from the String, so an empty text box writes an empty string, not NULL.
                cmd.Parameters.AddWithValue("@ServerName", TextBox4.Text)
                Dim noofrowseffected As Integer = cmd.ExecuteNonQuery()
                accessConn.Close()
            End Using

            ' This runs only after End Using has closed the connection, because Jet holds the .mdb
            ' open while connected. From here until BuildTelsarexFormatFile finishes, the decoded
            ' .mdb is the only copy of the settings.
            DeleteOriginalFile(DirectoryName)
            ' Writes a new .bak at the original path from the edited .mdb; the .mdb is then
            ' removed so only the rebuilt .bak remains.
            BuildTelsarexFormatFile(DirectoryName.Replace(".bak", ".mdb"), DirectoryName)
            DeleteOriginalFile(DirectoryName.Replace(".bak", ".mdb"))
            ' Reached only when all three file steps returned without an exception.
            MsgBox("Deletion successeded", MsgBoxStyle.MsgBoxRtlReading, "Successful")
        Catch e1 As Exception
            ' Catches failures from ReverseFile, ExecuteNonQuery and the file steps alike and
            ' shows the full exception text, including the stack trace. Files are left in whatever
            ' state the failing step reached.
            MsgBox(e1.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same cycle as cmdRootpass_Click but writes TextBox3 to ServerName, so whichever of Button1
    ''' and Button2 is clicked last sets the stored value.
    ''' </summary>
    Private Sub cmdSone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ReverseFile(DirectoryName, DirectoryName.Replace(".bak", ".mdb"))
            Dim strAccessConn As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;DATA SOURCE=" & DirectoryName.Replace(".bak", ".mdb") & ";Persist Security Info=False"
            Using accessConn As New OleDbConnection(strAccessConn)
                Dim cmd As New OleDbCommand
                cmd.Connection = accessConn
                cmd.CommandType = CommandType.Text
                Dim accessDA As New OleDbDataAdapter(cmd)
                Try
                    accessConn.Open()
                Catch acex As Exception
                    MsgBox("Access Error -- ", MsgBoxStyle.MsgBoxRtlReading, "Error")
                    Exit Sub
                End Try
                cmd.CommandText = "UPDATE Table1 SET ServerName = ? "
                cmd.Parameters.AddWithValue("@ServerName", TextBox3.Text)
                cmd.ExecuteNonQuery()
                accessConn.Close()
            End Using

            ' The same order as cmdRootpass_Click: delete the .bak after End Using, rebuild it,
            ' then remove the .mdb.
            DeleteOriginalFile(DirectoryName)
            BuildTelsarexFormatFile(DirectoryName.Replace(".bak", ".mdb"), DirectoryName)
            DeleteOriginalFile(DirectoryName.Replace(".bak", ".mdb"))
            MsgBox("Deletion successeded", MsgBoxStyle.MsgBoxRtlReading, "Successful")
        Catch E1 As Exception
            MsgBox(E1.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Writes TextBox1 to the Database column. The RadioButton1 test picks one of two branches, and
    ''' each branch runs the full decode, update and rebuild cycle.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If RadioButton1.Checked = True Then
                ReverseFile(DirectoryName, DirectoryName.Replace(".bak", ".mdb"))
                Dim strAccessConn As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;DATA SOURCE=" & DirectoryName.Replace(".bak", ".mdb") & ";Persist Security Info=False"
                Using accessConn As New OleDbConnection(strAccessConn)
                    Dim cmd As New OleDbCommand
                    cmd.Connection = accessConn
                    cmd.CommandType = CommandType.Text
                    Dim accessDA As New OleDbDataAdapter(cmd)
                    Try
                        accessConn.Open()
                    Catch acex As Exception
                        MsgBox("Access Error -- ", MsgBoxStyle.MsgBoxRtlReading, "Error")
                        Exit Sub
                    End Try
                    ' Replaces Database in every row, with the parameter bound by position.
                    cmd.CommandText = "UPDATE Table1 SET Database = ? "
                    cmd.Parameters.AddWithValue("@Database", TextBox1.Text)
                    Dim noofrowseffected As Integer = cmd.ExecuteNonQuery()
                    accessConn.Close()
                End Using

                DeleteOriginalFile(DirectoryName)
                BuildTelsarexFormatFile(DirectoryName.Replace(".bak", ".mdb"), DirectoryName)
                DeleteOriginalFile(DirectoryName.Replace(".bak", ".mdb"))
                MsgBox("Deletion successeded", MsgBoxStyle.MsgBoxRtlReading, "Successful")
            Else
                ' Branch taken when RadioButton1 is not checked; it updates the same column from
                ' the same text box.
                ReverseFile(DirectoryName, DirectoryName.Replace(".bak", ".mdb"))
                Dim strAccessConn As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;DATA SOURCE=" & DirectoryName.Replace(".bak", ".mdb") & ";Persist Security Info=False"
                Using accessConn As New OleDbConnection(strAccessConn)
                    Dim cmd As New OleDbCommand
                    cmd.Connection = accessConn
                    cmd.CommandType = CommandType.Text
                    Dim accessDA As New OleDbDataAdapter(cmd)
                    Try
                        accessConn.Open()
                    Catch acex As Exception
                        MsgBox("Access Error -- ", MsgBoxStyle.MsgBoxRtlReading, "Error")
                        Exit Sub
                    End Try
                    cmd.CommandText = "UPDATE Table1 SET Database = ? "
                    cmd.Parameters.AddWithValue("@Database", TextBox1.Text)
                    cmd.ExecuteNonQuery()
                    accessConn.Close()
                End Using

                DeleteOriginalFile(DirectoryName)
                BuildTelsarexFormatFile(DirectoryName.Replace(".bak", ".mdb"), DirectoryName)
                DeleteOriginalFile(DirectoryName.Replace(".bak", ".mdb"))
                MsgBox("Deletion successeded", MsgBoxStyle.MsgBoxRtlReading, "Successful")
            End If

        Catch e1 As Exception
            MsgBox(e1.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes TextBox2 to the PassWord column, split on RadioButton1 the same way as cmdSave_Click.
    ''' </summary>
    Private Sub cmdLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocal.Click
        Try
            If RadioButton1.Checked = True Then
                ReverseFile(DirectoryName, DirectoryName.Replace(".bak", ".mdb"))
                Dim strAccessConn As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;DATA SOURCE=" & DirectoryName.Replace(".bak", ".mdb") & ";Persist Security Info=False"
                Using accessConn As New OleDbConnection(strAccessConn)
                    Dim cmd As New OleDbCommand
                    cmd.Connection = accessConn
                    cmd.CommandType = CommandType.Text
                    Dim accessDA As New OleDbDataAdapter(cmd)
                    Try
                        accessConn.Open()
                    Catch acex As Exception
                        MsgBox("Access Error -- ", MsgBoxStyle.MsgBoxRtlReading, "Error")
                        Exit Sub
                    End Try
                    cmd.CommandText = "UPDATE Table1 SET PassWord = ? "
                    ' The text is stored exactly as typed; nothing transforms it before the
                    ' UPDATE, and every row's PassWord is replaced.
                    cmd.Parameters.AddWithValue("@PassWord", TextBox2.Text)
                    cmd.ExecuteNonQuery()
                    accessConn.Close()
                End Using

                ' Rebuild order as in the other handlers: the .bak goes first, then
                ' BuildTelsarexFormatFile recreates it, then the .mdb is deleted.
                DeleteOriginalFile(DirectoryName)
                BuildTelsarexFormatFile(DirectoryName.Replace(".bak", ".mdb"), DirectoryName)
                DeleteOriginalFile(DirectoryName.Replace(".bak", ".mdb"))
                MsgBox("Deletion successeded", MsgBoxStyle.MsgBoxRtlReading, "Successful")
            Else
                ReverseFile(DirectoryName, DirectoryName.Replace(".bak", ".mdb"))
                Dim strAccessConn As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;DATA SOURCE=" & DirectoryName.Replace(".bak", ".mdb") & ";Persist Security Info=False"
                Using accessConn As New OleDbConnection(strAccessConn)
                    Dim cmd As New OleDbCommand
                    cmd.Connection = accessConn
                    cmd.CommandType = CommandType.Text
                    Dim accessDA As New OleDbDataAdapter(cmd)
                    Try
                        accessConn.Open()
                    Catch acex As Exception
                        MsgBox("Access Error -- ", MsgBoxStyle.MsgBoxRtlReading, "Error")
                        Exit Sub
                    End Try
                    cmd.CommandText = "UPDATE Table1 SET PassWord = ? "
                    cmd.Parameters.AddWithValue("@PassWord", TextBox2.Text)
                    cmd.ExecuteNonQuery()
                    accessConn.Close()
                End Using

                DeleteOriginalFile(DirectoryName)
                BuildTelsarexFormatFile(DirectoryName.Replace(".bak", ".mdb"), DirectoryName)
                DeleteOriginalFile(DirectoryName.Replace(".bak", ".mdb"))
                MsgBox("Deletion successeded", MsgBoxStyle.MsgBoxRtlReading, "Successful")
            End If


        Catch e1 As Exception
            ' Any exception from either branch ends here with its full text, after which the
            ' handler returns with no cleanup of the .mdb or .bak.
            MsgBox(e1.ToString)

        End Try
    End Sub

End Class
