' Loads application settings from an OLE DB database into module-level variables and
' SystemSettings, then rebuilds ConnectionString from what it read. LoadSettings opens a
' connection with the current ConnectionString, reads one mode value from tblOther, and then walks
' every code/value pair in tblsystem, assigning each value according to its code. After the
' connection closes, a Jet 4.0 connection string is composed from DataPath, UserPassword,
' DatabasePassword, SystemDatabasePath and DatabaseUserId, so callers that use the data connection
' string depend on this running first. When DataPath contains "http", the text returned by a POST
' to that address becomes the data source.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Namespace A
Partial Module MainModule

#Region "Backup Database"


    ''' <summary>
    ''' Returns False when the database cannot be opened, when the tblOther mode value is missing or
    ''' null, or when any unexpected exception reaches the outer Catch; otherwise it returns True.
    ''' Error text for the caller is left in MessageTitle, MessageText and MessageStyle rather than
    ''' shown here.
    ''' </summary>
    Public Function LoadSettings() As Boolean
        Try
            Dim failed As Boolean
            failed = False
            ' The Using block disposes the connection on every exit, including the GoTo jump to
            ' SkipSettings after a failed open.
            Using connection = New OleDbConnection(ConnectionString)
                Dim table As DataTable = New DataTable()
                Dim table2 As DataTable = New DataTable()
                Dim command As OleDbCommand = New OleDbCommand()
                command.Connection = connection
                command.CommandType = CommandType.Text

                ' The adapter wraps this single command, so each later query only changes
                ' CommandText before calling Fill.
                Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(command)

                ' If the open fails, no settings are read and ConnectionString keeps its old
                ' value, because control jumps straight to SkipSettings.
                Try
                    connection.Open()
                Catch ex As Exception
                    ex.Source = "xxx ":LogError(ex, False)
                    MessageTitle = "خطا"
                    MessageText = "خطا در باز کردن دیتابیس اصلی فاکتور"
                    MessageStyle = MsgBoxStyle.MsgBoxRtlReading
                    failed = True
                    GoTo SkipSettings
                End Try
                command.CommandText = "select dbExistence from tblOther where id=1"
                table = New DataTable()
                Dim existenceCount As Integer = adapter.Fill(table)
                ' Title and style are set here whatever the mode check finds; MessageText is not
                ' changed by this check.
                MessageStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                MessageTitle = "خطا"
                ' A missing row or a null value marks the load as failed, but reading tblsystem
                ' still continues so the other settings are filled in.
                If table.Rows.Count > 0 Then
                    If table.Rows(0)(0) Is Nothing OrElse table.Rows(0)(0) Is DBNull.Value Then
                        failed = True
                    Else

                        SystemSettings.DbExistence = CInt(table.Rows(0)(0))
                        ' The value is compared late-bound as an object: 52 sets IsDbMode52, 51
                        ' sets neither flag, and any other number, for example 50, sets
                        ' IsUnknownDbMode.
                        If table.Rows(0)(0) = 52 Then
                            SystemSettings.IsDbMode52 = True
                        ElseIf table.Rows(0)(0) <> 51 Then
                            SystemSettings.IsUnknownDbMode = True
                        End If
                    End If

                Else
                    failed = True
                End If


                ' Column 0 holds the value and column 1 the code. Codes that match no branch are
                ' ignored, and if a code appears twice the last row read wins.
                command.CommandText = "select code, appsetting from tblsystem"
                table = New DataTable()
                Dim settingCount As Integer = adapter.Fill(table)
                For Each row As DataRow In table.Rows
                    If row(1) = "m6" Then
                        'بک آپ
                        DataPath = row(0)

                    ElseIf row(1) = "p18" Then
                        UserPassword = row(0)

                    ElseIf row(1) = "p72" Then
                        SystemDatabasePath = row(0)
                    ElseIf row(1) = "p74" Then
                        DatabaseUserId = row(0)

                    ElseIf row(1) = "m10" Then
                        DatabasePassword = row(0)
                    ElseIf row(1) = "p90" Then
                        ' Unlike most other codes, a null p90 explicitly resets the option to
                        ' False instead of leaving its previous value.
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP90 = CBool(row(0)) Else SystemSettings.OptionP90 = False

                    ElseIf row(1) = "p1" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.TextP1 = CStr(row(0))

                    ElseIf row(1) = "p79" Then
                        If row(0) IsNot DBNull.Value Then OptionP79 = CBool(row(0))

                    ElseIf row(1) = "p102" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP102 = CBool(row(0))
                    ElseIf row(1) = "p110" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP110 = CBool(row(0))
                    ElseIf row(1) = "p122" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.CasingP122 = CType(CInt(row(0)), TextCasingMode)
                    ElseIf row(1) = "p123" Then
                        ' Empty entries are kept, so "a;b;;c" yields four items, one of them
                        ' empty.
                        If row(0) IsNot DBNull.Value Then SystemSettings.ListP123 = row(0).ToString().Split(";"c)
                    ElseIf row(1) = "p124" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP124 = CBool(row(0))

                    ElseIf row(1) = "p131" Then
                        If Not row(0) Is DBNull.Value Then SystemSettings.OptionP131 = CBool(row(0))
                    ElseIf row(1) = "p143" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP143 = CBool(row(0))


                    ElseIf row(1) = "p1032" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP1032 = CBool(row(0))
                    ElseIf row(1) = "m97" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionM97 = CBool(row(0))
                    ElseIf row(1) = "p144" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.TextP144 = CStr(row(0))
                    ElseIf row(1) = "m17" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.ValueM17 = CInt(row(0))
                    ElseIf row(1) = "p153" AndAlso row(0) IsNot DBNull.Value Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.ValueP153 = CInt(row(0))
                    ElseIf row(1) = "m151" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.ValueM151 = CInt(row(0))
                    ElseIf row(1) = "p183" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.ValueP183 = CInt(row(0))
                    ElseIf row(1) = "p192" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP192 = CBool(row(0))
                    ElseIf row(1) = "p204" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP204 = CBool(row(0))
                    ElseIf row(1) = "p205" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP205 = CBool(row(0))
                    ElseIf row(1) = "p212" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP212 = CBool(row(0))
                    ElseIf row(1) = "p214" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP214 = CBool(row(0))
                    ElseIf row(1) = "p222" Then
                        If row(0) IsNot DBNull.Value Then SystemSettings.OptionP222 = CBool(row(0))
                    ElseIf row(1) = "p224" Then

                        ' Only 1, 2 and 3 select a specific mode; null or any other number falls
                        ' back to DefaultStyle.
                        If row(0) IsNot DBNull.Value AndAlso row(0) = 1 Then
                            SystemSettings.PrintMode = PrinterMode.NewStyle
                        ElseIf row(0) IsNot DBNull.Value AndAlso row(0) = 2 Then
                            SystemSettings.PrintMode = PrinterMode.OldStyle
                        ElseIf row(0) IsNot DBNull.Value AndAlso row(0) = 3 Then
                            SystemSettings.PrintMode = PrinterMode.OtherStyle
                        Else
                            SystemSettings.PrintMode = PrinterMode.DefaultStyle
                        End If

                    ElseIf row(1) = "p287" AndAlso row(0) IsNot DBNull.Value Then
                        ' The value is comma-separated and its first part is the printer name.
                        ' Margins takes (left, right, top, bottom), so "PrinterA,10,20,30" gives
                        ' left 30, right 10, top 20 and bottom 0. With two or three parts only the
                        ' right margin is taken from part 1, and with a single part all margins
                        ' are zero.
                        PrinterName = row(0).ToString().Split(","c)(0)
                        If row(0).ToString().Split(","c).Length > 3 Then
                            PrinterMargins = New Margins(CInt(row(0).ToString().Split(","c)(3)), CInt(row(0).ToString().Split(","c)(1)), CInt(row(0).ToString().Split(","c)(2)), 0)
                        ElseIf row(0).ToString().Split(","c).Length > 1 Then
                            PrinterMargins = New Margins(0, CInt(row(0).ToString().Split(","c)(1)), 0, 0)
                        Else
                            PrinterMargins = New Margins(0, 0, 0, 0)
                        End If

                    ElseIf row(1) = "p291" AndAlso row(0) IsNot DBNull.Value Then
                        ' Values 1 to 5 are mapped here. Value 3 does not touch PageVariant, so it
                        ' keeps whatever it had before, and any other number leaves all three
                        ' settings unchanged.
                        If row(0) = 1 Then
                            SystemSettings.PrintPageSize = PrinterPageSize.First
                            SystemSettings.Landscape = False
                            SystemSettings.PageVariant = False
                        ElseIf row(0) = 2 Then
                            SystemSettings.PrintPageSize = PrinterPageSize.Second
                            SystemSettings.Landscape = False
                            SystemSettings.PageVariant = True
                        ElseIf row(0) = 3 Then
                            SystemSettings.PrintPageSize = PrinterPageSize.Second
                            SystemSettings.Landscape = False
                        ElseIf row(0) = 4 Then
                            SystemSettings.PrintPageSize = PrinterPageSize.Second
                            SystemSettings.Landscape = True
                        ElseIf row(0) = 5 Then
                            SystemSettings.PrintPageSize = PrinterPageSize.Third
                            SystemSettings.Landscape = False
                        End If
                    ElseIf row(1) = "p292" AndAlso row(0) IsNot DBNull.Value Then

                        ' The stored number is compared with the Landscape enum value; this only
                        ' ever sets the flag to True and never clears it.
                        If row(0) = Orientation.Landscape Then SystemSettings.OrientationLandscape = True

                    ElseIf row(1) = "m102" AndAlso row(0) IsNot DBNull.Value Then

                        ' Only the exact text "11" enables the option; every other non-null value
                        ' disables it.
                        If row(0) = "11" Then SystemSettings.OptionM102 = True Else SystemSettings.OptionM102 = False
                    ElseIf row(1) = "m30" AndAlso row(0) IsNot DBNull.Value Then
                        ' The value is stored twice, once as the working option and once as a
                        ' saved copy. ModeLevel is raised to 3 only when it is True and is
                        ' otherwise left alone.
                        SystemSettings.OptionM30 = CBool(row(0))
                        SystemSettings.OptionM30Saved = CBool(row(0))
                        If SystemSettings.OptionM30 Then ModeLevel = 3
                    ElseIf row(1) = "p311" AndAlso row(0) IsNot DBNull.Value Then
                        ' Three parts fill Item0 through Item2. Four parts fill Item0Alt and Item1
                        ' through Item3 but leave Item0 untouched. Any other count clears only
                        ' Item0.
                        If row(0).ToString().Split(","c).Length = 3 Then
                            SystemSettings.P311Item0 = row(0).ToString().Split(","c)(0)
                            SystemSettings.P311Item1 = row(0).ToString().Split(","c)(1)
                            SystemSettings.P311Item2 = row(0).ToString().Split(","c)(2)
                        ElseIf row(0).ToString().Split(","c).Length = 4 Then
                            SystemSettings.P311Item0Alt = row(0).ToString().Split(","c)(0)
                            SystemSettings.P311Item1 = row(0).ToString().Split(","c)(1)
                            SystemSettings.P311Item2 = row(0).ToString().Split(","c)(2)
                            SystemSettings.P311Item3 = row(0).ToString().Split(","c)(3)
                        Else
                            SystemSettings.P311Item0 = ""
                        End If
                    ElseIf row(1) = "p321" Then
                        If Not row(0) Is DBNull.Value Then
                            SystemSettings.CurrentLanguage = CInt(row(0))
                            ' Only the Fa and Ar language values switch the layout to
                            ' right-to-left.
                            If SystemSettings.CurrentLanguage = Global.RenreNo.MC.Language.Fa Or SystemSettings.CurrentLanguage = Global.RenreNo.MC.Language.Ar Then
                                SystemSettings.IsRightToLeft = True
                            Else
                                SystemSettings.IsRightToLeft = False
                            End If
                        End If
                    End If
                Next
                ' A zero, whether never set or stored as 0, is replaced with the default of 10.
                If SystemSettings.ValueP153 = 0 Then SystemSettings.ValueP153 = 10
                ' Extras stay enabled when at least one of P143, P124 or P131 is True.
                SystemSettings.ExtrasEnabled = True
                If Not (SystemSettings.OptionP143 _
                    Or SystemSettings.OptionP124 _
                    Or SystemSettings.OptionP131) Then
                    SystemSettings.ExtrasEnabled = False
                End If
                connection.Close()
                ' The literal ";Password='" is stripped from UserPassword before it is wrapped in
                ' quotes, so a stored value that already carries the keyword does not produce it
                ' twice. This replaces the connection string used to load these settings.
                ConnectionString = "Provider=Microsoft.jet.OLEDB.4.0" & ";" & "Data Source=" + DataPath & ";Password='" & UserPassword.Replace(";Password='", "") & "'" & ";Jet OLEDB:Database Password=" + DatabasePassword + ";Jet OLEDB:System Database=" + SystemDatabasePath + ";User ID=" + DatabaseUserId + ";Jet OLEDB:Compact Without Replica Repair=False"
                ' An empty DataPath or DatabaseUserId only fills the message fields; it does not
                ' set failed.
                If String.IsNullOrEmpty(DataPath) OrElse String.IsNullOrEmpty(DatabaseUserId) Then
                    MessageTitle = "خطا"
                    MessageText = "خطا در خواندن اطلاعات بانک دیتای فاکتور"
                    MessageStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                End If
SkipSettings:
            End Using

            ' The POST uses a 3-second timeout and the default credentials, and the whole response
            ' body is taken as the real data path.
            If DataPath.Contains("http") Then
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(DataPath)
                request.Timeout = 3000
                request.Method = "POST"
                request.Credentials = System.Net.CredentialCache.DefaultCredentials
                request.ContentType = "application/x-www-form-urlencoded"
                Try
                    Dim response As System.Net.WebResponse = request.GetResponse()

                    Using fileReader As IO.StreamReader = New IO.StreamReader(response.GetResponseStream())
                        Dim resolvedPath As String = fileReader.ReadToEnd()
                        ' Only the exact "Data Source=<old DataPath>;" segment is swapped, so the
                        ' rest of the connection string stays as built above.
                        ConnectionString = ConnectionString.Replace("Data Source=" + DataPath & ";", "Data Source=" + resolvedPath & ";")
                        DataPath = resolvedPath
                    End Using

                Catch ex As Exception
                    ' On failure the error is shown to the user and both DataPath and
                    ' ConnectionString keep the http address.
                    Dim msg = MsgBox("کد خطا_" + ex.ToString)
                End Try


            End If
            If failed Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' Any unexpected error is logged with a fixed source text and the method reports
            ' failure.
            MessageText = "خطای برنامه "
            ex.Source = "خطا در اجرای برنامه"
            LogError(ex, False)
            Return False
        End Try
    End Function

#End Region


End Module
End Namespace
