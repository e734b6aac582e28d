' Loads lookup tables into shared module arrays, writes picture bytes to the database, and logs
' and reports exceptions. Each loader runs a query from StringTable through GetData, casts the
' result to a DataTable and copies row r into array slot r, so array order follows row order.
' LoadMeatPowerPoints also turns Options flags on or off depending on which of its two queries
' return rows, so Options must be set before it runs. UpdatePicture and ExceptionHandler leave
' message text and style in shared fields. LogException and ExceptionHandler each append to a log
' file under the application folder and rotate it once it grows too large.
Imports System.Data.SqlClient
Imports System.IO

Namespace A
    Partial Module MainModule

        ''' <summary>
        ''' cnAdminStr is read from settings once when the module initializes; msgTitle, msg and
        ''' _MsgBoxStyle are overwritten by UpdatePicture and ExceptionHandler, so they hold only
        ''' the latest failure.
        ''' </summary>
        Public cnAdminStr As String = My.Settings.ConnectionString, msgTitle, msg As String
        ''' <summary>
        ''' TerminalNumber and SalesmanNumber go into every ExceptionHandler log entry and into the
        ''' names of rotated log files.
        ''' </summary>
        Public TerminalNumber, SalesmanNumber As Integer, _MsgBoxStyle As MsgBoxStyle
        Public PriceCategories() As cPriceCategory
        Public MeatPowerPoints() As cMeatPowerPoints
        Public Groups() As cGroup
        Public Terminals() As cTerminal
        Public Options As cOptions

        Public Sub LoadPriceCategories(Optional ByVal checkRow As Boolean = True, Optional ByVal cvFromFiredIsFlippedPlaceFrom As Boolean = True)
            ' The caller's two flags pass through to GetData, while the remaining arguments are
            ' fixed for every loader here; a Nothing result is allowed by the check below.
            Dim q = CType(GetData(StringTable.GetText(94263), True, checkRow, cvFromFiredIsFlippedPlaceFrom, 30, False, True), DataTable)

            If Not q Is Nothing Then
                ' A Nothing or empty result returns early, so the previously loaded
                ' PriceCategories array stays in use.
                If q.Rows.Count = 0 Then Exit Sub
                ' ReDim without Preserve discards the old contents; with 3 rows the upper bound is
                ' 2, giving slots 0 to 2, which r fills in row order.
                ReDim PriceCategories(q.Rows.Count - 1)
                Dim r As Integer = 0
                For Each row As DataRow In q.Rows
                    PriceCategories(r).CvCvSerial = CInt(row.Item(StringTable.GetText(93654)))
                    PriceCategories(r).CvCvName = CStr(row.Item(StringTable.GetText(10565)))
                    ' Nullable columns fall back to 0. The serial and name columns are read
                    ' without a DBNull check, so CInt and CStr would throw for a null there.
                    PriceCategories(r).CvPlaceSerial = CInt(If(row.Item(StringTable.GetText(179712)) Is DBNull.Value, 0, row.Item(StringTable.GetText(179712))))
                    PriceCategories(r).CvCvFired = CInt(If(row.Item(StringTable.GetText(28795)) Is DBNull.Value, 0, row.Item(StringTable.GetText(28795))))
                    PriceCategories(r).CvPlaceFromSerial = CInt(If(row.Item(StringTable.GetText(572605)) Is DBNull.Value, 0, row.Item(StringTable.GetText(572605))))
                    PriceCategories(r).CvCvIsDeleted = If(row.Item(StringTable.GetText(96433)) Is DBNull.Value, False, row.Item(StringTable.GetText(96433)))
                    r += 1
                Next
            End If


        End Sub
        Public Sub LoadMeatPowerPoints(Optional ByVal checkRow As Boolean = True, Optional ByVal cvFromFiredIsFlippedPlaceFrom As Boolean = True)
            Dim dt = CType(GetData(StringTable.GetText(825830), True, checkRow, cvFromFiredIsFlippedPlaceFrom, 30, False, True), DataTable)


            ' When the query returns no rows, meat power points are switched off. The options
            ' panel is then turned off only if the customer picture, barcode and table items flags
            ' are also off; nothing here ever turns the panel on.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Options.EnableMeatPowerPoints = False
                If Not (Options.EnableCustomerPicture Or Options.EnableCustomerBarcode Or Options.EnableTableItems Or Options.EnableMeatPowerPoints) Then Options.EnableOptionsPanel = False
            Else
                Options.EnableMeatPowerPoints = True
                If Not (Options.EnableCustomerPicture Or Options.EnableCustomerBarcode Or Options.EnableTableItems Or Options.EnableMeatPowerPoints) Then Options.EnableOptionsPanel = False

                ' The array is rebuilt only when rows exist, so an empty result keeps the earlier
                ' MeatPowerPoints contents.
                ReDim MeatPowerPoints(dt.Rows.Count - 1)
                Dim r As Integer = 0
                For Each row As DataRow In dt.Rows
                    MeatPowerPoints(r).CvCvSerial = CInt(row.Item(StringTable.GetText(4417)))
                    MeatPowerPoints(r).CvCvCode = CStr(row.Item(StringTable.GetText(4394)))

                    ' A null value column leaves the field as ReDim left it instead of writing 0.
                    If Not row.Item(StringTable.GetText(143822)) Is DBNull.Value Then
                        MeatPowerPoints(r).CvPwMeatPwVal = CDec(row.Item(StringTable.GetText(143822)))
                    End If

                    If Not row.Item(StringTable.GetText(96433)) Is DBNull.Value Then
                        MeatPowerPoints(r).CvCvIsDeleted = CBool(row.Item(StringTable.GetText(96433)))
                    End If

                    r += 1
                Next
            End If

            ' This second query ignores the caller's flags and always passes True, True. It can
            ' only set EnablePriceButtons to True, so a True from an earlier call is never cleared
            ' here.
            dt = CType(GetData(StringTable.GetText(825964), True, True, True, 30, False, True), DataTable)
            If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then Options.EnablePriceButtons = True

        End Sub

        Public Sub LoadGroups(Optional ByVal checkRow As Boolean = True, Optional ByVal cvFromFiredIsFlippedPlaceFrom As Boolean = True)


            Dim dt = CType(GetData(StringTable.GetText(543125), True, checkRow, cvFromFiredIsFlippedPlaceFrom, 30, False, True), DataTable)

            ' Only Nothing keeps the earlier Groups; an empty table still rebuilds it.
            If dt Is Nothing Then Exit Sub

            ' Zero rows gives an upper bound of -1, which makes an empty array. Unlike the other
            ' loaders, Groups is replaced even when no rows come back.
            ReDim Groups(dt.Rows.Count - 1)

            Dim r As Integer = 0
            For Each row As DataRow In dt.Rows

                Groups(r).CvCvSerial = CInt(row.Item(StringTable.GetText(20683)))
                Groups(r).CvCvName = CStr(row.Item(StringTable.GetText(10565)))

                If Not row.Item(StringTable.GetText(52970)) Is DBNull.Value Then
                    Groups(r).CvGrPriceCategorySerial = CInt(row.Item(StringTable.GetText(52970)))
                End If

                If Not row.Item(StringTable.GetText(96433)) Is DBNull.Value Then
                    Groups(r).CvCvIsDeleted = CBool(row.Item(StringTable.GetText(96433)))
                End If

                r += 1
            Next


        End Sub


        ''' <summary>
        ''' Returns a boxed Boolean: True after the command runs, and False when the connection
        ''' fails to open or anything later throws.
        ''' </summary>
        Public Function UpdatePicture(ByVal serial As Integer, ByVal PictureBytes() As Byte) As Object
            Try
                ' Handing cn to Using disposes it on every exit, including the early Return inside
                ' the inner Catch and any exception from ExecuteNonQuery.
                Dim cn As New SqlConnection(cnAdminStr)
                Using cn
                    Dim cmd As New SqlCommand
                    cmd.Connection = cn
                    cmd.CommandType = CommandType.Text
                    Dim da As New SqlDataAdapter(cmd)
                    Try
                        ' An open failure is logged without a message box, marks the activation
                        ' state as disconnected, stores the title, text and style for the caller
                        ' to display, and returns False.
                        cn.Open()
                    Catch ex As Exception
                        ex.Source = StringTable.GetText(825695)
                        ExceptionHandler(ex, False)
                        ActivationClass.IsConnected = False
                        msgTitle = StringTable.GetText(3478)
                        msg = StringTable.GetText(776151)
                        ' These style values are separate bits, so + acts as Or: 16 + 1048576
                        ' = 1048592.
                        _MsgBoxStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                        Return False
                    End Try
                    ' IsConnected is set back to True only after Open succeeds.
                    ActivationClass.IsConnected = True
                    cmd.Parameters.Clear()
                    ' The picture goes in as a VarBinary parameter, while the integer serial is
                    ' appended to the command text as a number.
                    Dim param2 As SqlParameter = cmd.Parameters.Add(StringTable.GetText(782549), SqlDbType.VarBinary)
                    cmd.Parameters(StringTable.GetText(782549)).Value = PictureBytes
                    cmd.CommandText = StringTable.GetText(825728) & serial
                    ' The count of affected rows is ignored, so a serial that matches no row still
                    ' returns True.
                    cmd.ExecuteNonQuery()
                    cn.Close()
                End Using
                Return True
            Catch ex As Exception
                ex.Source = StringTable.GetText(825807)
                ExceptionHandler(ex, True)
                Return False
            End Try
        End Function


        Public Sub LoadTerminals(Optional ByVal checkRow As Boolean = True, Optional ByVal cvFromFiredIsFlippedPlaceFrom As Boolean = True)


            Dim dt = CType(GetData(StringTable.GetText(579645), True, checkRow, cvFromFiredIsFlippedPlaceFrom, 30, False, True), DataTable)

            If Not dt Is Nothing Then
                If dt.Rows.Count = 0 Then Exit Sub

                ReDim Terminals(dt.Rows.Count - 1)
                Dim r As Integer = 0
                For Each row As DataRow In dt.Rows
                    Terminals(r).CvCvSerial = CInt(row.Item(StringTable.GetText(232316)))
                    Terminals(r).CvCvName = CStr(row.Item(StringTable.GetText(10565)))
                    Terminals(r).CvTrmlAcSerial = CInt(row.Item(StringTable.GetText(575199)))

                    If Not row.Item(StringTable.GetText(575111)) Is DBNull.Value Then
                        Terminals(r).CvTrmlPlaceSerial = CInt(row.Item(StringTable.GetText(575111)))
                    End If

                    If Not row.Item(StringTable.GetText(575154)) Is DBNull.Value Then
                        Terminals(r).CvTrmlSalesmanSerial = CInt(row.Item(StringTable.GetText(575154)))
                    End If

                    r += 1
                Next


            End If

        End Sub

        ''' <summary>
        ''' Appends one line to a log file in the AppDomain base directory, rotating the file first
        ''' when it is too large.
        ''' </summary>
        Public Sub LogException(ByVal msgToBeTruncated As String)
            Try
                Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory & StringTable.GetText(826126)

                If File.Exists(filePath) Then
                    ' Past 10,000,000 bytes the file is renamed with the terminal and salesman
                    ' numbers, and a fresh file is started. An older file with that name is
                    ' replaced.
                    If System.IO.File.ReadAllBytes(filePath).Length > 10000000 Then
                        Dim rotatedPath As String = filePath & StringTable.GetText(215881) & TerminalNumber & StringTable.GetText(215881) & SalesmanNumber & StringTable.GetText(826149)
                        If File.Exists(rotatedPath) Then File.Delete(rotatedPath)
                        ' Rename is the Visual Basic runtime call, and it moves the current log to
                        ' the rotated name.
                        Rename(filePath, rotatedPath)
                    End If
                End If

                Dim logStream As FileStream
                Dim logWriter As StreamWriter
                If Not File.Exists(filePath) Then
                    logStream = New FileStream(filePath, FileMode.Create)
                    logWriter = New StreamWriter(logStream)
                Else
                    logStream = New FileStream(filePath, FileMode.Append)
                    logWriter = New StreamWriter(logStream)
                End If

                ' The StreamWriter uses its default encoding here, unlike ExceptionHandler, which
                ' asks for UTF8 explicitly.
                logWriter.WriteLine(msgToBeTruncated)
                logWriter.Flush()
                logWriter.Close()
                logStream.Close()
            Catch ex As Exception
                ex.Source = StringTable.GetText(826158)
                ExceptionHandler(ex, False)
            End Try
        End Sub


        ''' <summary>
        ''' Builds a trace line for ex, appends it to a log under the application directory, and
        ''' shows a right-to-left message box when ShowMessage is True.
        ''' </summary>
        Public Sub ExceptionHandler(ByVal ex As Exception, Optional ByVal ShowMessage As Boolean = False)

            Dim show As Boolean = False


            ' Three groups of message text replace msg with a configured path from
            ' ActivationClass.Paths, and any other exception keeps its own message. Every branch
            ' sets show to True.
            If ex.Message.Contains(StringTable.GetText(826183)) Or ex.Message.Contains(StringTable.GetText(826214)) Then
                _MsgBoxStyle = MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading
                show = True
                msg = ActivationClass.Paths.DBLoc.ToString
            ElseIf ex.Message.Contains(StringTable.GetText(826245)) Or ex.Message.Contains(StringTable.GetText(826286)) Then
                _MsgBoxStyle = MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading
                show = True
                msg = ActivationClass.Paths.NikuSharedPath.ToString
            ElseIf ex.Message.Contains(StringTable.GetText(826317)) Then
                _MsgBoxStyle = MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading
                show = True
                msg = ActivationClass.Paths.ReportsSharedPath.ToString
            Else
                _MsgBoxStyle = MsgBoxStyle.Exclamation
                show = True
                msg = ex.Message
            End If
            ' Passing True asks for file and line information, which is available only when debug
            ' symbols are present and is otherwise null and 0. The last frame is the outermost
            ' method on the exception's trace, and GetFrame returns Nothing when there are no
            ' frames, which the checks below handle.
            Dim st As New StackTrace(ex, True)
            Dim fr As StackFrame = st.GetFrame(st.FrameCount - 1)
            Dim fileName As String = If(fr IsNot Nothing, fr.GetFileName(), Nothing)
            Dim line As Integer = If(fr IsNot Nothing, fr.GetFileLineNumber(), 0)
            Dim methodname As String = If(fr IsNot Nothing, fr.GetMethod().Name, Nothing)
            Dim sTraceMessage As String = StringTable.GetText(826358) & ex.Source & StringTable.GetText(135191) & ex.Message.Replace(StringTable.GetText(61103), "") & StringTable.GetText(826391) & fileName & StringTable.GetText(826410) & methodname & StringTable.GetText(826433) & line & StringTable.GetText(161191)
            Try
                Dim logEntry As String
                ' This path uses My.Application.Info.DirectoryPath, while LogException uses
                ' AppDomain.CurrentDomain.BaseDirectory.
                Dim filePath As String = My.Application.Info.DirectoryPath & StringTable.GetText(826466)

                If File.Exists(filePath) Then
                    If System.IO.File.ReadAllBytes(filePath).Length > 10000000 Then
                        Dim rotatedPath As String = filePath & StringTable.GetText(215881) & TerminalNumber & StringTable.GetText(215881) & SalesmanNumber & StringTable.GetText(826149)
                        If File.Exists(rotatedPath) Then File.Delete(rotatedPath)
                        Rename(filePath, rotatedPath)
                    End If
                End If
                ' FileMode.Append creates the file when it is missing, so this append also starts
                ' a new file after a rotation.
                Using logStream As New FileStream(filePath, FileMode.Append)
                    Using logWriter As New StreamWriter(logStream, System.Text.Encoding.UTF8)
                        ' Each entry joins terminal number, salesman number, application version
                        ' and the trace message with the same separator.
                        logEntry = TerminalNumber & StringTable.GetText(70375) & SalesmanNumber & StringTable.GetText(70375) & My.Application.Info.Version.ToString & StringTable.GetText(70375) & sTraceMessage
                        logWriter.WriteLine(logEntry)

                    End Using
                End Using

                If ShowMessage Then
                    ' Since show is always True, the box shows the failing line number and msg
                    ' rather than the full trace; the returned button b is not used.
                    Dim b As MsgBoxResult = MsgBox(If(show, line & StringTable.GetText(3485) & msg, sTraceMessage), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, StringTable.GetText(3478))
                End If


            Catch eF As Exception
                ' If writing the log or showing the box fails, a single box shows both the
                ' original message and the logging error.
                MsgBox(ex.Message & StringTable.GetText(61103) & eF.Message, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, StringTable.GetText(3478))
            End Try
        End Sub

    End Module
End Namespace
