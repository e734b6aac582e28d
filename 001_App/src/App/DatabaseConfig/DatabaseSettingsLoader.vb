' Loads program options from a database over OLE DB and then rebuilds the connection strings that
' later code uses. The function opens a connection with the current ConnectionString and runs two
' queries whose text comes from ResourceStrings. The first query yields a single value that sets
' Retries and the offline flag. The second yields key/value rows that are copied into Options and
' module fields, and the collected parts are then joined into ConnectionString and
' FallbackConnectionString. A False result means the caller should show ErrorTitle, ErrorMessage
' and DialogStyle.
Imports System.IO
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Net.Mail
Namespace App.DatabaseConfig
Partial Module DatabaseSettingsLoader

#Region "     Read Config File"
    Public Function TryLoadSettings() As Boolean
        Try
            Dim Err_Mode As Boolean = False
            ' The connection uses whatever ConnectionString holds on entry; the same value is
            ' overwritten further down, so a second call connects with the rebuilt string.
            Using Conn As New OleDbConnection(ConnectionString)
                Dim dt As New DataTable
                Dim dtTemp As New DataTable
                Dim cmd As New OleDbCommand
                cmd.Connection = Conn
                cmd.CommandType = CommandType.Text
                Dim da As New OleDbDataAdapter(cmd)
                Try
                    ' If opening fails, the error fields are filled and the jump skips all queries
                    ' to the end of the Using block, which still disposes the connection, and the
                    ' function returns False.
                    Conn.Open()
                Catch ex As Exception
                    LogException(ex)
                    ErrorTitle = ResourceStrings.ReadString(1)
                    ErrorMessage = ResourceStrings.ReadString(8)
                    DialogStyle = MsgBoxStyle.MsgBoxRtlReading
                    Err_Mode = True
                    GoTo CloseConnection
                End Try

                cmd.CommandText = ResourceStrings.ReadString(67)
                dt = New DataTable
                Dim Rows As Integer = da.Fill(dt)
                ' The error fields are set before the checks below so they are already in place
                ' when Err_Mode becomes True; they stay set even when loading succeeds.
                ErrorMessage = ResourceStrings.ReadString(203)
                DialogStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                ErrorTitle = ResourceStrings.ReadString(1)
                ' No rows, or a null first cell, counts as failure, but loading continues so the
                ' rest of the options are still read.
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0)(0) Is Nothing OrElse dt.Rows(0)(0) Is DBNull.Value Then
                        Err_Mode = True
                    Else
                        Options.Retries = dt.Rows(0)(0)
                        ' Any value other than 51 turns IsOffline on. Nothing here turns it off,
                        ' so with 51 it keeps its earlier value.
                        If dt.Rows(0)(0) <> 51 Then
                            Options.IsOffline = True
                        End If
                    End If
                Else
                    Err_Mode = True
                End If

                cmd.CommandText = ResourceStrings.ReadString(258)
                dt = New DataTable
                da.Fill(dt)

                ' Column 1 holds the key and column 0 the value. The ElseIf chain means only the
                ' first matching key applies to a row. Most branches skip DBNull values, leaving
                ' the option unchanged, while the ConnectionPart branches assign without that
                ' check.
                For Each row As DataRow In dt.Rows
                    If row(1) = ResourceStrings.ReadString(349) Then
                        ConnectionPart1 = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(392) Then
                        ConnectionPart2 = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(435) Then
                        ConnectionPart3 = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(470) Then
                        ConnectionPart4 = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(505) Then
                        ConnectionPart5 = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(530) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.Path = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(549) AndAlso row(0) IsNot System.DBNull.Value Then
                        FeatureEnabled = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(568) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsCompressed = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(597) AndAlso row(0) IsNot System.DBNull.Value Then
                        ' The stored number is cast directly to BorderStyle, so a value outside
                        ' that enum still gets stored.
                        Options.Border = CType(row(0), BorderStyle)
                    ElseIf row(1) = ResourceStrings.ReadString(616) Then
                        If row(0) IsNot System.DBNull.Value Then
                            Options.Notes = row(0)
                        Else
                            ' A null value resets Notes to 0 instead of leaving it untouched.
                            Options.Notes = 0
                        End If
                    ElseIf row(1) = ResourceStrings.ReadString(627) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsDefault = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(648) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsItalic = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(669) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsUnderlined = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(696) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsBold = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(715) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsSigned = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(732) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.Signature = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(763) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.Rotation = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(778) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.Flags = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(817) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.Version = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(836) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.Offset = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(849) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsActive = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(862) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsDeleted = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(877) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsLocked = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(884) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsPrinted = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(907) AndAlso row(0) IsNot System.DBNull.Value Then
                        Options.IsCached = row(0)
                    ElseIf row(1) = ResourceStrings.ReadString(936) AndAlso row(0) IsNot System.DBNull.Value Then
                        ' The value is split on commas, for example "a,b,c,d" gives Comment a,
                        ' Header b, Subtitle c and Footer d. With three pieces, Footer keeps its
                        ' earlier value. With fewer than three, only Comment is cleared and Header
                        ' and Subtitle are left as they were.
                        If row(0).ToString.Split(",").Length >= 3 Then
                            Options.Comment = row(0).ToString.Split(",")(0)
                            Options.Header = row(0).ToString.Split(",")(1)
                            Options.Subtitle = row(0).ToString.Split(",")(2)
                            If row(0).ToString.Split(",").Length > 3 Then
                                Options.Footer = row(0).ToString.Split(",")(3)
                            End If
                        Else
                            Options.Comment = ""
                        End If
                    ElseIf row(1) = ResourceStrings.ReadString(955) Then
                        ' The values 1, 2 and 3 map to Fast, Normal and Maximum. Null or any other
                        ' number gives None.
                        If row(0) IsNot System.DBNull.Value AndAlso row(0) = 1 Then
                            Options.Margin = Compression2.Fast
                        ElseIf row(0) IsNot System.DBNull.Value AndAlso row(0) = 2 Then
                            Options.Margin = Compression2.Normal
                        ElseIf row(0) IsNot System.DBNull.Value AndAlso row(0) = 3 Then
                            Options.Margin = Compression2.Maximum
                        Else
                            Options.Margin = Compression2.None
                        End If
                    ElseIf row(1) = ResourceStrings.ReadString(974) AndAlso row(0) IsNot System.DBNull.Value Then
                        ' "x,5" sets ContentText to x and ContentColor to 5. A value without a
                        ' comma leaves ContentColor unchanged, and a second piece that is not
                        ' numeric makes CInt throw into the outer Catch.
                        ContentText = row(0).ToString.Split(",")(0)
                        If row(0).ToString.Split(",").Length > 1 Then
                            ContentColor = CInt(row(0).ToString.Split(",")(1))
                        End If
                    ElseIf row(1) = ResourceStrings.ReadString(997) AndAlso row(0) IsNot System.DBNull.Value Then
                        ' Only 3 and 4 change anything. Both set Padding to Yes and differ only in
                        ' SharedHelpers.IsLoaded; other values leave both unchanged.
                        If row(0) = 3 Then
                            Options.Padding = AccessMode.Yes
                            SharedHelpers.IsLoaded = False
                        ElseIf row(0) = 4 Then
                            Options.Padding = AccessMode.Yes
                            SharedHelpers.IsLoaded = True
                        End If
                    ElseIf row(1) = ResourceStrings.ReadString(1020) AndAlso row(0) IsNot System.DBNull.Value Then
                        ' The two flags never end up both True. A value matching neither resource
                        ' string clears both.
                        If row(0) = ResourceStrings.ReadString(1041) Then
                            Options.IsTaxed = True
                            Options.IsRefundable = False
                        ElseIf row(0) = ResourceStrings.ReadString(1050) Then
                            Options.IsTaxed = False
                            Options.IsRefundable = True
                        Else
                            Options.IsTaxed = False
                            Options.IsRefundable = False
                        End If
                    ElseIf row(1) = ResourceStrings.ReadString(1063) AndAlso row(0) IsNot System.DBNull.Value Then
                        ' One value drives both flags. DisplayLevel is raised to 3 when it is True
                        ' but is never lowered here.
                        Options.IsWrapped = row(0)
                        Options.IsReadOnly = row(0)
                        If Options.IsWrapped Then
                            DisplayLevel = 3
                        End If
                    End If

                Next
                Options.IsRequired = True
                ' IsRequired ends False only when IsUnderlined, IsDefault and IsItalic are all
                ' False. Any one of them being True keeps it True.
                If Not (Options.IsUnderlined Or Options.IsDefault Or Options.IsItalic) Then
                    Options.IsRequired = False
                End If

                ' The connection is closed before ConnectionString is replaced, so the open
                ' connection is not tied to the new value.
                Conn.Close()

                ' The parts go in the order 1, 2, 5, 3, 4 between fixed resource pieces. The
                ' fallback string fills the same slots with Comment, Footer, Header and Subtitle,
                ' so Footer takes the slot of part 5 and Header the slot of part 3.
                ConnectionString = ResourceStrings.ReadString(1074) & ConnectionPart1 & ConnectionPart2 & ResourceStrings.ReadString(1103) & ConnectionPart5 & ResourceStrings.ReadString(1144) & ConnectionPart3 & ResourceStrings.ReadString(1159) & ConnectionPart4 & ResourceStrings.ReadString(1186)
                FallbackConnectionString = ResourceStrings.ReadString(1074) & Options.Comment & ResourceStrings.ReadString(1103) & Options.Footer & ResourceStrings.ReadString(1144) & Options.Header & ResourceStrings.ReadString(1159) & Options.Subtitle & ResourceStrings.ReadString(1186)

                ' Only the message fields are set here. The return value still depends on Err_Mode
                ' alone.
                If ConnectionString = "" Then
                    ErrorTitle = ResourceStrings.ReadString(1)
                    ErrorMessage = ResourceStrings.ReadString(1189)
                    DialogStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                End If
CloseConnection:
            End Using
            ' Err_Mode covers both a failed open and a missing or null first value from the first
            ' query.
            If Err_Mode Then
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception from the queries or from the value conversions above is logged and
            ' ends with False, and the options assigned before the failure keep their new values.
            LogException(ex)
            Return False
        End Try
    End Function
#End Region

End Module
End Namespace
