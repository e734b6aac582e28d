Imports System.Data.SqlClient
Imports System.IO
Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ibDataSource As System.Windows.Forms.TextBox
    Friend WithEvents nuDataSource As System.Windows.Forms.TextBox
    Friend WithEvents ibPwd As System.Windows.Forms.TextBox
    Friend WithEvents ibUserID As System.Windows.Forms.TextBox
    Friend WithEvents ibInitialCatalog As System.Windows.Forms.TextBox
    Friend WithEvents foConfigFile As System.Windows.Forms.CheckBox
    Friend WithEvents foExportHistory As System.Windows.Forms.CheckBox
    Friend WithEvents foDeleteHistory As System.Windows.Forms.CheckBox

    Private Sub ibPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ibPro.Click
        If ibUserID.Text <> "" Then
            Dim Ip As String = Application.StartupPath
            Dim Blasaan As String() = {"ContractsNewUI.csv",
                If(foDeleteHistory.Checked, "ISETGlobalMgr.exe.Config", ""),
                If(foDeleteHistory.Checked, "LACSSDBAppsetbyYear.Config", ""),
                If(foExportHistory.Checked, "ISETSourcingMgr.exe.Config", ""),
                If(foExportHistory.Checked, "ISETSourcingMgrbrt.exe.Config", ""),
                "DtExportMsg.Config",
                "VATCBC_Appset.Config",
                "tcm32219.dtx",
                "transfer.dtx",
                "contacts.dtx",
                "Script10.dtx",
                "Script11.dtx",
                "Script12.dtx",
                "Script13.dtx",
                "Script14.dtx",
                "Script15.dtx",
                "Script16.dtx",
                "Script17.dtx",
                "Script18.dtx",
                "Script19.dtx",
                "Script20.dtx",
                "Script21.dtx",
                "Script22.dtx",
                "Script23.dtx",
                If(foExportHistory.Checked And foConfigFile.Checked, "Export_History.Config", ""),
                If(foExportHistory.Checked And foConfigFile.Checked, "Delete_History.Config", ""),
                "Script26.dtx",
                "Script27.dtx",
                "Script28.dtx",
                "Script29.dtx",
                "Script30.dtx",
                If(foExportHistory.Checked, "Current_File\LACSSDBAppsetbyYear.Config", ""),
                "Script32.dtx",
                If(foConfigFile.Checked, "LACSSDBAppsetbyYear.Config.hc3.Template", "")}

            For Each problem In Blasaan
                Dim Sc As String = Ip & "\" & problem
                If problem <> "" AndAlso File.Exists(Sc) Then
                    Dim Reader As New StreamReader(Sc)
                    Dim ConDB As New SqlConnectionStringBuilder
                    ConDB.DataSource = nuDataSource.Text & "\" & ibDataSource.Text.Replace("\", "")
                    ConDB.InitialCatalog = ibInitialCatalog.Text
                    ConDB.UserID = ibUserID.Text
                    ConDB.Password = ibPwd.Text
                    ExecuteTotalCommand(ConDB, Reader.ReadToEnd.Replace("#Source#", ibInitialCatalog.Text))
                    Reader.Close()
                End If
            Next

            MsgBox("Done!!!", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Đổi hệ cơ sở dữ liệu")
        End If
    End Sub

    Function MySplit(ByVal str As String, _
               ByVal seperator As String) As String()
        Dim returnstr() As String = Nothing
        Dim laststart As Long
        Dim i As Integer
        For i = 0 To str.Length - seperator.Length
            If i = str.Length - seperator.Length Then
                If returnstr Is Nothing Then
                    ReDim returnstr(0)
                    If str.Substring(i, seperator.Length) = seperator And i - laststart <> Nothing Then
                        returnstr(0) = str.Substring(laststart, i - laststart)
                    Else
                        returnstr(0) = str.Substring(laststart)
                    End If
                Else
                    ReDim Preserve returnstr(returnstr.Length)
                    If str.Substring(i, seperator.Length) = seperator And i - laststart <> Nothing Then
                        returnstr(returnstr.Length - 1) = str.Substring(laststart, i - laststart)
                    Else
                        returnstr(returnstr.Length - 1) = str.Substring(laststart)
                    End If
                End If
            ElseIf str.Substring(i, seperator.Length) = seperator Then
                If i - laststart <> Nothing Then
                    If returnstr Is Nothing Then
                        ReDim returnstr(0)
                        returnstr(0) = str.Substring(laststart, i - laststart)
                    Else
                        ReDim Preserve returnstr(returnstr.Length)
                        returnstr(returnstr.Length - 1) = str.Substring(laststart, i - laststart)
                    End If
                End If
                laststart = i + seperator.Length
            End If
        Next
        Return returnstr
    End Function

    Private Sub btnConstr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConstr.Click
        Try
            openFileDialog1.Filter = "SQL, dtx file (*.sql;*.dtx)|*.sql;*.dtx"
            If openFileDialog1.ShowDialog = DialogResult.OK Then
                Dim fileName As String = openFileDialog1.FileName
                Try
                    Dim ConDB As New SqlConnectionStringBuilder
                    ConDB.DataSource = nuDataSource.Text & "\" & ibDataSource.Text.Replace("\", "")
                    ConDB.InitialCatalog = ibInitialCatalog.Text
                    ConDB.UserID = ibUserID.Text
                    ConDB.Password = ibPwd.Text

                    If TestSqlConnection(ConDB) = True Then
                        With New FolderBrowserDialog
                            If CheckNewStartup(ConDB) = False Then
                                .Description = "Chọn thư mục xuất file Setup"
                                .ShowDialog()
                                Export_Startup(ConDB, .SelectedPath)
                            End If

                            If Path.GetExtension(openFileDialog1.FileName).TrimStart("."c) = "sql" Then
                                CreateCommandBatg(fileName, ConDB, .SelectedPath)
                            ElseIf Path.GetExtension(openFileDialog1.FileName).TrimStart("."c) = "dtx" Then
                                Dim reader = New StreamReader(fileName)
                                ExecuteTotalCommand(ConDB, reader.ReadToEnd.Replace("#Source#", ibInitialCatalog.Text))
                            End If
                        End With
                    Else
                        MsgBox("Kiểm tra UserSysID. UID không được trùng khi thay đổi hệ cơ sở dữ liệu", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Đổi hệ cơ sở dữ liệu")
                    End If
                Catch ex As Exception
                    MsgBox("Nội dung file không phản ánh đúng!", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Đổi hệ cơ sở dữ liệu")
                    MsgBox("Xảy ra lỗi trong khi thực thi " & ex.ToString)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Export_Startup(ByVal ConnectDB As SqlConnectionStringBuilder, ByVal ExportFile As String)
        Dim Mb As String = ""
        Try
            If Not My.Computer.FileSystem.DirectoryExists(ExportFile) Then
                My.Computer.FileSystem.CreateDirectory(ExportFile)
            End If

            Dim NameCom As String = ConnectDB.InitialCatalog
            Dim SysCom As String = NameCom & ".CommandBatg"
            Dim SysCom2 As String = NameCom & ".CommandBatg_Bkp"
            Dim I As Integer = 1
            While FileIO.FileSystem.FileExists(ExportFile & "\" & SysCom) Or FileIO.FileSystem.FileExists(ExportFile & "\" & SysCom2)
                SysCom = NameCom & "." & I & ".sql"
                SysCom2 = NameCom & "." & I & ".sql"
                I = I + 1
            End While

            Using ConnectionToDatabase As New SqlConnection("Server=" & ConnectDB.DataSource & ";User ID=" & ConnectDB.UserID & ";pwd=" & ConnectDB.Password)
                ConnectionToDatabase.Open()
                Dim sqlCmd As New SqlCommand()
                sqlCmd = New SqlCommand()
                sqlCmd.Connection = ConnectionToDatabase
                sqlCmd.CommandType = CommandType.Text
                Try
                    'Create new Table
                    sqlCmd.CommandText = "select * into " & NameCom & "." & NameCom & " from " & ExportFile & "\" & SysCom
                    sqlCmd.CommandText &= " select * into " & NameCom & " from " & ExportFile & "\" & SysCom2
                    Export_Commands(ExportFile)
                    sqlCmd.ExecuteNonQuery
                Catch ex As Exception
                    Mb &= ex.Message & vbCrLf
                End Try
            End Using
        Catch ex As Exception
            Mb &= ex.Message & vbCrLf
        End Try
    End Sub

    Private Sub CreateCommandBatg(ByVal InputSQLFile As String, ByVal Condb As SqlConnectionStringBuilder, ByVal ExportFile As String)
        Dim Mb As String = ""
        Using ConDBCommand As New SqlConnection("Server=" & Condb.DataSource & ";Integrated Security=true;initial catalog=" & Condb.InitialCatalog & ";User ID=" & Condb.UserID & ";pwd=" & Condb.Password)
            Dim CmdSQL As New SqlCommand
            Dim Adapter As New SqlDataAdapter(CmdSQL)
            Dim TableRe As New DataTable
            Dim TableDb As New DataTable
            CmdSQL.CommandTimeout = 0
            CmdSQL.Connection = ConDBCommand
            CmdSQL.CommandType = CommandType.Text
            ConDBCommand.Open()
            CmdSQL.CommandText = "Use " & Condb.InitialCatalog & " dbcc shrinkfile (" & Condb.InitialCatalog & "_log)"
            Dim a = CmdSQL.ExecuteNonQuery()
            Try
                CmdSQL.CommandText = "Use " & Condb.InitialCatalog & " Checkpoint"
                CmdSQL.ExecuteNonQuery()
                CmdSQL.CommandText = "Use " & Condb.InitialCatalog & " Checkpoint"
                CmdSQL.ExecuteNonQuery()
                CmdSQL.CommandText = "Execute " & Condb.InitialCatalog & ".dbo.sp_executesql N'" & InputSQLFile.Replace("'", "") & "'"
                a = CmdSQL.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Dim Command1 As String = "Use " & Condb.InitialCatalog & " dbcc shrinkfile (" & Condb.InitialCatalog & "_log) Execute " & Condb.InitialCatalog & ".dbo.sp_executesql N'" & InputSQLFile & "' Use " & Condb.InitialCatalog & " Checkpoint"
            CmdSQL.CommandText = Command1 & "  update Code set Code = :NewCode where type = :CodeType"
            Try
                CmdSQL.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Xảy ra lỗi trong khi thực thi " & ex.ToString)
                Command1 &= "  update Code set Code = :NewCode where type = :CodeType"
                CmdSQL.CommandText = Command1
                CmdSQL.ExecuteNonQuery()
            End Try
            MsgBox("Done!", MsgBoxStyle.MsgBoxRtlReading, "Đổi hệ cơ sở dữ liệu")
            ConDBCommand.Close()

        End Using
    End Sub
End Class
