Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Text
Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports App.DatabaseConfig

Namespace AldaNix
    Partial Public Class AldaNix
        Inherits System.ServiceProcess.ServiceBase

        ''' <summary>
        ''' RunSyncCycle runs the service's work loop until AllStop is set. Each pass does the
        ''' following in order. It refreshes shared settings into DatabaseSettingsLoader.Options and
        ''' reads a watermark from a file in the application folder. It checks a probe endpoint,
        ''' then, unless StopSending is set, posts several groups of database rows and images above
        ''' that watermark and stores a new watermark. Finally it downloads a list of items and
        ''' posts one payment per item. Every HTTP call uses basic authentication from Options.
        ''' Failures go through DatabaseSettingsLoader.LogException instead of leaving the method.
        ''' </summary>
        Private Sub RunSyncCycle()
            ' Counts how often the downloaded list has been re-requested because an item was not
            ' ready. It is declared outside the pass loop, so it carries over between passes and
            ' is reset to 0 only when a full send phase finishes. While StopSending stays set it
            ' is never reset, so after 10 re-requests in total the retry path stays closed and
            ' unready items are logged instead.
            Dim retries As Short = 0
            While Not AllStop
                ' stepNo, orderID and rrn are reset at the start of every pass. stepNo is bumped
                ' after each phase and appended to the Source of exceptions caught at the end of
                ' the pass, so a log entry shows how far the pass got. rrn records the last parsed
                ' list node for the same purpose.
                Dim stepNo As Integer = 0
                Dim orderID As Integer = 0
                Dim rrn As String = ""
                Try
                    Dim internetAvailable As Boolean = CheckInternet()
                    Dim responseText As String = String.Empty
                    ' Captured at the start of the pass. Its Remarks value is what gets written to
                    ' the watermark file once every send phase completes, so the next pass starts
                    ' from the value read here, not from anything learned while sending.
                    Dim currentDetails As DatabaseSettingsLoader.CustomerDetails = DatabaseSettingsLoader.LoadCurrentDate()

                    Dim requestUrl As String
                    Dim sql As String
                    Dim requestBody As String
                    Dim dt As DataTable
                    Dim dt2 As DataTable
                    Dim dr As DataRow

                    Dim maxSentDocumentId As ULong
                    Dim sentDocumentId As Integer

                    Dim request As HttpWebRequest

                    Dim bytes As Byte()
                    Dim response As WebResponse
                    Dim body As String

                    Dim referenceId As Integer
                    Dim drDocuments As DataRow()
                    Dim items As String

                    Dim byteValueTexts As String()
                    Dim byteListText As String
                    Dim i As Integer
                    Dim lineCount As Integer

                    Dim xml As XmlDocument
                    Dim batchId As Guid

                    ' Settings query. Each of the two columns is copied into the shared Options
                    ' only when it is not DBNull, so a null leaves the value from an earlier pass
                    ' in place. PostPaidTypeId feeds the list URL at the end of the pass, and Id
                    ' is part of every posting URL.
                    dt = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(7377), True, True, True, 30UI, False)

                    If dt IsNot Nothing Then
                        If Not dt.Rows(0)(ResourceStrings.ReadString(3133)) Is DBNull.Value Then
                            DatabaseSettingsLoader.Options.PostPaidTypeId = dt.Rows(0)(ResourceStrings.ReadString(3133))
                        End If
                        If Not dt.Rows(0)(ResourceStrings.ReadString(763)) Is DBNull.Value Then
                            DatabaseSettingsLoader.Options.Id = dt.Rows(0)(ResourceStrings.ReadString(763))
                        End If
                    End If

                    Try
                        ' Opening with OpenOrCreate and closing at once creates an empty watermark
                        ' file on first run, so ReadAllText below does not fail on a missing file.
                        ' If the text is empty or non-numeric after two substrings are removed for
                        ' the check, LastSentId resets to 0 and every query below starts from the
                        ' beginning. The stored value keeps the raw file text. Any I/O error is
                        ' logged and the pass continues with the previous LastSentId.
                        Dim stream As FileStream = New FileStream(AppDomain.CurrentDomain.BaseDirectory & ResourceStrings.ReadString(7320), FileMode.OpenOrCreate, FileAccess.ReadWrite)
                        stream.Close()

                        DatabaseSettingsLoader.Options.LastSentId = File.ReadAllText(AppDomain.CurrentDomain.BaseDirectory & ResourceStrings.ReadString(7320))
                        If Not IsNumeric(DatabaseSettingsLoader.Options.LastSentId.Replace(ResourceStrings.ReadString(2442), "").Replace(ResourceStrings.ReadString(7448), "")) Then
                            DatabaseSettingsLoader.Options.LastSentId = 0
                        End If
                    Catch ex As Exception
                        ex.Source = ResourceStrings.ReadString(7455)
                        DatabaseSettingsLoader.LogException(ex)
                    End Try

                    ' stepNo is 1 from here until the first posting phase finishes.
                    stepNo += 1

                    ' The watermark shared by all posting queries below; it is concatenated
                    ' straight into their SQL text. If LastSentId cannot be converted, the
                    ' exception reaches the outer handler with stepNo 1 and the pass ends at the
                    ' sleep without posting anything.
                    maxSentDocumentId = Convert.ToInt64(DatabaseSettingsLoader.Options.LastSentId)
                    i = 0

                    ' The ServicePointManager callback is process-wide, so it governs certificate
                    ' checks for every HttpWebRequest the service makes, not only these. It is
                    ' assigned again on every pass.
                    ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf ValidateRemoteCertificate)

                    ' Probe request: its URL is BaseUrl with one substring replaced, and its body
                    ' is a fixed string. It must not fail before anything is posted, because a
                    ' WebException or any other exception below runs Continue While.
                    requestUrl = DatabaseSettingsLoader.Options.BaseUrl.Replace(ResourceStrings.ReadString(7484), ResourceStrings.ReadString(7495))
                    requestBody = ResourceStrings.ReadString(7508)
                    bytes = Encoding.UTF8.GetBytes(requestBody)

                    request = HttpWebRequest.Create(requestUrl)

                    SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                    ' 50000 ms, i.e. 50 seconds, for GetRequestStream and GetResponse; every
                    ' posting request below uses the same value.
                    request.Timeout = 50000
                    request.Method = ResourceStrings.ReadString(7519)
                    request.KeepAlive = True

                    request.ContentType = ResourceStrings.ReadString(7528)
                    ' ContentLength is the UTF-8 byte count, not the character count, and it must
                    ' be set before GetRequestStream. A five-character string holding one two-byte
                    ' character declares 6 bytes. HttpWebRequest rejects writing more bytes than
                    ' declared.
                    request.ContentLength = bytes.Length

                    ' The body has to be in the request stream before GetResponse, which completes
                    ' the send and waits for the reply.
                    request.GetRequestStream().Write(bytes, 0, bytes.Length)

                    Try
                        response = request.GetResponse()
                        responseText = New StreamReader(response.GetResponseStream()).ReadToEnd()
                        response.Close()
                        ' The probe reply must equal the expected string exactly. A different
                        ' reply, including one with extra whitespace, is only logged, and the pass
                        ' still goes on to post.
                        If responseText Is Nothing OrElse responseText <> ResourceStrings.ReadString(7561) Then
                            Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                            ex.Source = ResourceStrings.ReadString(7495)
                            DatabaseSettingsLoader.LogException(ex)
                        End If
                    Catch ex As WebException

                        Dim loggedException As New Exception
                        body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                        Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                        Dim errorReader As IO.StreamReader = Nothing
                        If Not errorResponse Is Nothing Then
                            body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                            errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                        End If

                        If errorReader Is Nothing Then
                            loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(7630) & ex.Message & body)
                        Else
                            loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                        End If

                        loggedException.Source = ResourceStrings.ReadString(7495)
                        DatabaseSettingsLoader.LogException(loggedException)

                        ' Continue While jumps straight back to the AllStop test and skips the
                        ' Thread.Sleep at the bottom of the loop. While the probe endpoint fails,
                        ' passes repeat with no pause between them.
                        Continue While
                    Catch ex As Exception
                        Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))

                        loggedException.Source = ResourceStrings.ReadString(7495)
                        DatabaseSettingsLoader.LogException(loggedException)

                        Continue While
                    End Try

                    ' When StopSending is set, the whole posting block is skipped, including the
                    ' watermark write and the retries reset, but the list download and payment
                    ' posting after it still run. Inside the block the flag is checked again per
                    ' row, after the body is written but before GetResponse. A change made during
                    ' the pass therefore stops further replies from being read.
                    If DatabaseSettingsLoader.Options.StopSending Then
                    Else
                        ' First posting phase: each row above the watermark is posted as one text
                        ' body to a URL built from BaseUrl, Options.Id and a fixed suffix.
                        dt = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(7664) & maxSentDocumentId & ResourceStrings.ReadString(7978), True, True, True, 30UI, False)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                            requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(8023) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(8032)
                            For Each dr In dt.Rows
                                responseText = String.Empty

                                referenceId = 0
                                ' referenceId is looked up per row with a second query keyed by
                                ' this column. It stays 0 when the column is null, the lookup
                                ' returns no rows, or the returned value is null, and 0 drops the
                                ' reference fragment from the body.
                                If Not dr(ResourceStrings.ReadString(8055)) Is DBNull.Value Then
                                    Dim dtb As DataTable = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(8072) & dr(ResourceStrings.ReadString(8055)), True, True, True, 30UI, False)
                                    If dtb.Rows.Count > 0 AndAlso Not dtb.Rows(0)(ResourceStrings.ReadString(8179)) Is DBNull.Value Then
                                        referenceId = dtb.Rows(0)(ResourceStrings.ReadString(8179))
                                    End If
                                End If

                                ' Body built by concatenation. Each free-text column has double
                                ' quotes turned into single quotes, two substrings removed and a
                                ' third replaced, so the text can sit inside a quoted field.
                                ' Optional text fields appear only when not DBNull. The outer IIf
                                ' yields an empty fragment for referenceId 0, so the inner IIf
                                ' always takes its second branch: with 42 the fragment is prefix,
                                ' opener, "42", closer and separator. The last flag is 1 only when
                                ' its column is non-null and true. A null in the column before it
                                ' falls back to a fixed string.
                                requestBody = ResourceStrings.ReadString(8206) & dr(ResourceStrings.ReadString(8245)) & ResourceStrings.ReadString(1862) &
                                    ResourceStrings.ReadString(8266) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(8295) & ResourceStrings.ReadString(8300) & Chr(34) &
                                    dr(ResourceStrings.ReadString(6324)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & Chr(34) & ResourceStrings.ReadString(1862) &
                                    If(dr(ResourceStrings.ReadString(8341)) IsNot DBNull.Value, ResourceStrings.ReadString(8358) & dr(ResourceStrings.ReadString(8341)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                    If(dr(ResourceStrings.ReadString(8386)) IsNot DBNull.Value, ResourceStrings.ReadString(8403) & dr(ResourceStrings.ReadString(8386)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                    IIf(referenceId = 0, "", ResourceStrings.ReadString(8426) & IIf(referenceId = 0, ResourceStrings.ReadString(8461), ResourceStrings.ReadString(8484) & referenceId & ResourceStrings.ReadString(8497)) & ResourceStrings.ReadString(1862)) &
                                    ResourceStrings.ReadString(8500) & dr(ResourceStrings.ReadString(8531)) & ResourceStrings.ReadString(1862) &
                                    ResourceStrings.ReadString(8554) & If(dr(ResourceStrings.ReadString(8591)) IsNot DBNull.Value, dr(ResourceStrings.ReadString(8591)), ResourceStrings.ReadString(8628)) & ResourceStrings.ReadString(1862) &
                                    ResourceStrings.ReadString(8637) & If(Not dr(ResourceStrings.ReadString(8656)) Is DBNull.Value AndAlso dr(ResourceStrings.ReadString(8656)), 1, 0) & ResourceStrings.ReadString(8497)

                                bytes = Encoding.UTF8.GetBytes(requestBody)

                                request = HttpWebRequest.Create(requestUrl)
                                SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                request.Timeout = 50000
                                request.Method = ResourceStrings.ReadString(7519)
                                request.KeepAlive = True
                                request.ContentType = ResourceStrings.ReadString(7528)
                                request.ContentLength = bytes.Length

                                request.GetRequestStream().Write(bytes, 0, bytes.Length)

                                If Not DatabaseSettingsLoader.Options.StopSending Then

                                    Try
                                        response = request.GetResponse()
                                        responseText = New StreamReader(response.GetResponseStream()).ReadToEnd()
                                        response.Close()
                                        ' Success is a non-empty numeric reply, which is taken as
                                        ' the server's id for the row and written back with an
                                        ' update keyed by the row's own column. Assigning it to an
                                        ' Integer throws for a numeric reply outside Int32 range,
                                        ' such as "3000000000". That is caught below and logged
                                        ' like any other failure, leaving the row unmarked. A
                                        ' non-numeric reply is logged together with the full
                                        ' request body.
                                        If responseText <> "" And IsNumeric(responseText) Then
                                            sentDocumentId = responseText
                                            DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(8675) & sentDocumentId & ResourceStrings.ReadString(8746) & dr(ResourceStrings.ReadString(8245)), False, True, True, 30UI, False)
                                        Else
                                            Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                            ex.Source = ResourceStrings.ReadString(8804)
                                            DatabaseSettingsLoader.LogException(ex)
                                        End If
                                    Catch ex As WebException

                                        Dim loggedException As New Exception
                                        body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                        Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                        Dim errorReader As IO.StreamReader = Nothing
                                        If Not errorResponse Is Nothing Then
                                            body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                            errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                        End If

                                        If errorReader Is Nothing Then
                                            loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7630) & ex.Message & body)
                                        Else
                                            loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                        End If
                                        loggedException.Source = ResourceStrings.ReadString(8827)
                                        DatabaseSettingsLoader.LogException(loggedException)

                                    Catch ex As Exception
                                        Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))

                                        loggedException.Source = ResourceStrings.ReadString(8827)
                                        DatabaseSettingsLoader.LogException(loggedException)
                                    End Try
                                End If

                                i += 1
                            Next
                        End If

                        stepNo += 1
                        ' Second posting phase. It follows the first phase's flow but uses a
                        ' different query, URL suffix, key column and Source strings. Its body has
                        ' no reference lookup and uses a different set of columns.
                        dt2 = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(8848) & maxSentDocumentId, True, True, True, 30UI, False)

                        If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                            requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(8023) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(8967)
                            For Each dr In dt2.Rows

                                responseText = String.Empty

                                ' Text columns are escaped as in the first phase. The name field
                                ' here is converted with ToString before escaping, so a DBNull
                                ' there becomes an empty string.
                                requestBody = ResourceStrings.ReadString(8988) & dr(ResourceStrings.ReadString(9029)) & ResourceStrings.ReadString(8381) &
                                    ResourceStrings.ReadString(9050) & dr(ResourceStrings.ReadString(6324)).ToString.Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381) &
                                    If(dr(ResourceStrings.ReadString(8341)) IsNot DBNull.Value, ResourceStrings.ReadString(8358) & dr(ResourceStrings.ReadString(8341)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                    If(dr(ResourceStrings.ReadString(8386)) IsNot DBNull.Value, ResourceStrings.ReadString(8403) & dr(ResourceStrings.ReadString(8386)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                    ResourceStrings.ReadString(9069) & dr(ResourceStrings.ReadString(9086)) & ResourceStrings.ReadString(1862) &
                                    ResourceStrings.ReadString(8637) & If(Not dr(ResourceStrings.ReadString(9097)) Is DBNull.Value AndAlso dr(ResourceStrings.ReadString(9097)), 1, 0) & ResourceStrings.ReadString(8497)

                                bytes = Encoding.UTF8.GetBytes(requestBody)

                                ReDim byteValueTexts(bytes.Length - 1)
                                For byteIndex As Integer = 0 To bytes.Length - 1
                                    byteValueTexts(byteIndex) = bytes(byteIndex).ToString
                                Next
                                byteListText = Join(byteValueTexts, ResourceStrings.ReadString(1862))

                                request = HttpWebRequest.Create(requestUrl)
                                SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                request.Timeout = 50000
                                request.Method = ResourceStrings.ReadString(7519)
                                request.ContentType = ResourceStrings.ReadString(7528)
                                request.Credentials = CredentialCache.DefaultCredentials
                                request.ContentLength = bytes.Length

                                request.GetRequestStream().Write(bytes, 0, bytes.Length)

                                If Not DatabaseSettingsLoader.Options.StopSending Then

                                    Try
                                        response = request.GetResponse()
                                        responseText = New StreamReader(response.GetResponseStream()).ReadToEnd()
                                        response.Close()
                                        ' On a numeric reply the id is stored through an update
                                        ' keyed by this phase's row column. Failures are only
                                        ' logged and the loop moves on to the next row, so one
                                        ' failed row does not stop the others.
                                        If responseText <> "" And IsNumeric(responseText) Then
                                            sentDocumentId = responseText
                                            DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(9110) & sentDocumentId & ResourceStrings.ReadString(9181) & dr(ResourceStrings.ReadString(9029)), False, True, True, 30UI, False)
                                        Else
                                            Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                            ex.Source = ResourceStrings.ReadString(9218)
                                            DatabaseSettingsLoader.LogException(ex)
                                        End If

                                    Catch ex As WebException

                                        Dim loggedException As New Exception
                                        body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                        Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                        Dim errorReader As IO.StreamReader = Nothing
                                        If Not errorResponse Is Nothing Then
                                            body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                            errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                        End If

                                        If errorReader Is Nothing Then
                                            loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7630) & ex.Message & body)
                                        Else
                                            loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                        End If
                                        loggedException.Source = ResourceStrings.ReadString(9239)
                                        DatabaseSettingsLoader.LogException(loggedException)

                                    Catch ex As Exception
                                        Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))

                                        loggedException.Source = ResourceStrings.ReadString(9239)
                                        DatabaseSettingsLoader.LogException(loggedException)
                                    End Try
                                End If
                            Next
                        End If

                        stepNo += 1

                        ' Third phase. dt2 is a lookup table loaded without the watermark and used
                        ' only to resolve the ids listed on each row; dt holds the rows above the
                        ' watermark. Rows whose key column is null are skipped.
                        dt2 = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(9258), True, True, True, 30UI, False)
                        sql = ResourceStrings.ReadString(9305) & maxSentDocumentId
                        dt = DatabaseSettingsLoader.ExecuteQuery(sql, True, True, True, 30UI, False)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                            requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(8023) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(10267)

                            For Each dr In dt.Rows
                                If dr(ResourceStrings.ReadString(8179)) Is DBNull.Value Then

                                Else
                                    Dim lines As New List(Of String)
                                    ' The id list column has two delimiter strings removed and is
                                    ' split on commas with empty entries dropped, so "5,,7" gives
                                    ' {"5","7"}. Each id is appended to a DataTable.Select filter,
                                    ' and only the first matching row is used. An id with no match
                                    ' or a null value adds no line. An exception from Select is
                                    ' not caught per row and ends the pass through the outer
                                    ' handler.
                                    If Not dr(ResourceStrings.ReadString(10286)) Is DBNull.Value AndAlso dr(ResourceStrings.ReadString(10286)).ToString.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "") <> "" Then
                                        Dim ids As String() = dr(ResourceStrings.ReadString(10286)).ToString.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                                        For idIndex As Integer = 0 To ids.Length - 1
                                            drDocuments = dt2.Select(ResourceStrings.ReadString(10312) & ids(idIndex))
                                            If drDocuments.Length > 0 AndAlso Not drDocuments(0)(ResourceStrings.ReadString(10335)) Is DBNull.Value Then
                                                lines.Add(ResourceStrings.ReadString(10362) & drDocuments(0)(ResourceStrings.ReadString(10335)) & ResourceStrings.ReadString(10377))
                                            End If
                                        Next
                                    End If

                                    items = ""
                                    ' The items fragment stays empty when no id resolved, so the
                                    ' body then goes straight from the optional text fields to the
                                    ' fragment that follows.
                                    If lines.Count > 0 Then
                                        items = ResourceStrings.ReadString(10382) & Join(lines.ToArray, ResourceStrings.ReadString(1862)) & ResourceStrings.ReadString(10409)
                                    End If

                                    responseText = String.Empty

                                    ' One field takes the first of two numeric columns that is
                                    ' non-null and non-zero, or else a fixed string. Values 0 and
                                    ' 15 give 15, and two nulls give the fallback. The OrElse
                                    ' inside each IIf condition keeps a DBNull from reaching the
                                    ' comparison with 0. The remaining fields follow the escaping
                                    ' and null rules of the earlier phases.
                                    requestBody = ResourceStrings.ReadString(10414) & dr(ResourceStrings.ReadString(10453)) & ResourceStrings.ReadString(8381) &
                                        ResourceStrings.ReadString(9050) & dr(ResourceStrings.ReadString(6324)).ToString.Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381) &
                                        If(dr(ResourceStrings.ReadString(8341)) IsNot DBNull.Value, ResourceStrings.ReadString(8358) & dr(ResourceStrings.ReadString(8341)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                        If(dr(ResourceStrings.ReadString(8386)) IsNot DBNull.Value, ResourceStrings.ReadString(8403) & dr(ResourceStrings.ReadString(8386)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                        If(dr(ResourceStrings.ReadString(10466)) IsNot DBNull.Value, ResourceStrings.ReadString(10489) & dr(ResourceStrings.ReadString(10466)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                        If(dr(ResourceStrings.ReadString(10520)) IsNot DBNull.Value, ResourceStrings.ReadString(10549) & dr(ResourceStrings.ReadString(10520)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                        If(dr(ResourceStrings.ReadString(10584)) IsNot DBNull.Value, ResourceStrings.ReadString(10613) & dr(ResourceStrings.ReadString(10584)).Replace(Chr(34), "'"c).ToString.Replace(ResourceStrings.ReadString(8332), "").Replace(ResourceStrings.ReadString(8335), "").Replace(ResourceStrings.ReadString(8338), ResourceStrings.ReadString(2442)) & ResourceStrings.ReadString(8381), "") &
                                        items & ResourceStrings.ReadString(10648) & dr(ResourceStrings.ReadString(8179)) & ResourceStrings.ReadString(8295) &
                                        ResourceStrings.ReadString(10683) & dr(ResourceStrings.ReadString(8245)) & ResourceStrings.ReadString(8381) &
                                        ResourceStrings.ReadString(9069) & dr(ResourceStrings.ReadString(9086)) & ResourceStrings.ReadString(1862) &
                                        ResourceStrings.ReadString(10722) & dr(ResourceStrings.ReadString(10745)) & ResourceStrings.ReadString(1862) &
                                        ResourceStrings.ReadString(8500) & IIf(dr(ResourceStrings.ReadString(10762)) Is DBNull.Value OrElse dr(ResourceStrings.ReadString(10762)) = 0, IIf(dr(ResourceStrings.ReadString(10791)) Is DBNull.Value OrElse dr(ResourceStrings.ReadString(10791)) = 0, ResourceStrings.ReadString(8628), dr(ResourceStrings.ReadString(10791))), dr(ResourceStrings.ReadString(10762))) & ResourceStrings.ReadString(1862) &
                                        ResourceStrings.ReadString(8554) & If(dr(ResourceStrings.ReadString(8591)) IsNot DBNull.Value, dr(ResourceStrings.ReadString(8591)), ResourceStrings.ReadString(8628)) & ResourceStrings.ReadString(1862) &
                                        ResourceStrings.ReadString(8637) & If(Not dr(ResourceStrings.ReadString(8656)) Is DBNull.Value AndAlso dr(ResourceStrings.ReadString(8656)), 1, 0) & ResourceStrings.ReadString(8497)

                                    bytes = Encoding.UTF8.GetBytes(requestBody)

                                    ReDim byteValueTexts(bytes.Length - 1)
                                    For byteIndex As Integer = 0 To bytes.Length - 1
                                        byteValueTexts(byteIndex) = bytes(byteIndex).ToString
                                    Next
                                    byteListText = Join(byteValueTexts, ResourceStrings.ReadString(1862))

                                    request = HttpWebRequest.Create(requestUrl)
                                    SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                    request.Timeout = 50000
                                    request.Method = ResourceStrings.ReadString(7519)
                                    request.ContentType = ResourceStrings.ReadString(7528)
                                    request.Credentials = CredentialCache.DefaultCredentials
                                    request.ContentLength = bytes.Length

                                    request.GetRequestStream().Write(bytes, 0, bytes.Length)

                                    If Not DatabaseSettingsLoader.Options.StopSending Then
                                        Try
                                            Dim ticketResponse As HttpWebResponse = request.GetResponse()
                                            responseText = New StreamReader(ticketResponse.GetResponseStream()).ReadToEnd()
                                            ticketResponse.Close()
                                            If responseText <> "" And IsNumeric(responseText) Then
                                                sentDocumentId = responseText
                                                ' On a numeric reply the row is marked with the
                                                ' returned id through an update keyed by this
                                                ' phase's key column.
                                                DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(10824) & sentDocumentId & ResourceStrings.ReadString(10879) & dr(ResourceStrings.ReadString(10453)), False, True, True, 30UI, False)
                                            Else
                                                Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                ex.Source = ResourceStrings.ReadString(10908)
                                                DatabaseSettingsLoader.LogException(ex)
                                            End If
                                        Catch ex As WebException

                                            Dim loggedException As New Exception
                                            body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                            Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                            Dim errorReader As IO.StreamReader = Nothing
                                            If Not errorResponse Is Nothing Then
                                                body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                                errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                            End If

                                            If errorReader Is Nothing Then
                                                loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7630) & ex.Message & body)
                                            Else
                                                loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                            End If

                                            loggedException.Source = ResourceStrings.ReadString(10927)
                                            DatabaseSettingsLoader.LogException(loggedException)
                                        Catch ex As Exception
                                            Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & requestBody & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                            loggedException.Source = ResourceStrings.ReadString(10927)
                                            DatabaseSettingsLoader.LogException(loggedException)
                                        End Try
                                    End If
                                End If

                            Next

                        End If

                        stepNo += 1

                        ' Fourth phase. For rows above the watermark with a non-null value in the
                        ' checked column, up to two image columns are uploaded separately, each to
                        ' its own URL. Nothing is written back to the database on success; only
                        ' failures are logged.
                        dt = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(10944) & maxSentDocumentId, True, True, True, 30UI, False)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                            For Each dr In dt.Rows
                                If dr(ResourceStrings.ReadString(11124)) Is DBNull.Value Then
                                Else

                                    If Not dr(ResourceStrings.ReadString(11143)) Is DBNull.Value Then

                                        ' The row's key sits between Options.Id and the suffix, so
                                        ' each row uploads to its own address.
                                        requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(8023) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(1780) & dr(ResourceStrings.ReadString(10453)) & ResourceStrings.ReadString(11150)

                                        request = HttpWebRequest.Create(requestUrl)
                                        SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                        request.KeepAlive = True
                                        request.Timeout = 50000
                                        request.Method = ResourceStrings.ReadString(7519)
                                        responseText = String.Empty

                                        ' The boundary is a fixed prefix plus the current tick
                                        ' count, so it varies from request to request. The same
                                        ' string must appear in ContentType and in the opening and
                                        ' closing delimiters written to the body.
                                        Dim boundary As String = ResourceStrings.ReadString(11197) & DateTime.Now.Ticks.ToString(ResourceStrings.ReadString(11254))
                                        request.ContentType = ResourceStrings.ReadString(11257) & boundary

                                        Dim memStream As New MemoryStream

                                        ' The start and closing delimiters are ASCII-encoded,
                                        ' while the part header below is UTF-8. The footer is
                                        ' built now but written only after the StopSending check.
                                        Dim startHeader As Byte() = Encoding.ASCII.GetBytes(ResourceStrings.ReadString(11318) & boundary & ResourceStrings.ReadString(3914))
                                        Dim endFooter As Byte() = Encoding.ASCII.GetBytes(ResourceStrings.ReadString(11318) & boundary & ResourceStrings.ReadString(11327))

                                        Dim headerTemplate As String = ResourceStrings.ReadString(11332)

                                        memStream.Write(startHeader, 0, startHeader.Length)

                                        ' The part header comes from a format template filled with
                                        ' two fixed strings, and it is written right after the
                                        ' opening delimiter and before the image bytes.
                                        Dim partHeader As String = String.Format(headerTemplate, ResourceStrings.ReadString(11538), ResourceStrings.ReadString(11549))

                                        Dim partHeaderBytes As Byte() = Encoding.UTF8.GetBytes(partHeader)

                                        memStream.Write(partHeaderBytes, 0, partHeaderBytes.Length)

                                        ' Image.FromStream throws for bytes that are not a
                                        ' readable image. That exception is outside the request
                                        ' Try, so it ends the pass through the outer handler and
                                        ' the watermark is not advanced.
                                        Dim imageData As Byte() = CType(dr(ResourceStrings.ReadString(11143)), Byte())
                                        Dim imageStream As New MemoryStream(imageData)
                                        Dim sourceImage As Image = Image.FromStream(imageStream)
                                        Dim convertedImage As Image = Nothing
                                        ' The image is redrawn onto a same-sized bitmap first
                                        ' cleared to white, so transparent areas become white
                                        ' before JPEG encoding, which has no alpha. The source
                                        ' resolution is copied first because DrawImageUnscaled
                                        ' sizes the drawing by the source DPI. With equal DPI on
                                        ' both, the image maps onto the bitmap pixel for pixel.
                                        Using bmp As New Bitmap(sourceImage.Width, sourceImage.Height)
                                            bmp.SetResolution(sourceImage.HorizontalResolution, sourceImage.VerticalResolution)
                                            Using gfx As Graphics = Graphics.FromImage(bmp)
                                                gfx.Clear(Color.White)
                                                gfx.DrawImageUnscaled(sourceImage, 0, 0)
                                            End Using
                                            Using jpegStream As New MemoryStream
                                                bmp.Save(jpegStream, ImageFormat.Jpeg)
                                                jpegStream.Position = 0
                                                ' New Byte(1024) allocates 1025 bytes, since the VB
                                                ' bound is the upper index. The loop copies the
                                                ' encoded JPEG into the body until Read returns 0.
                                                Dim buffer As Byte() = New Byte(1024) {}
                                                Dim bytesRead As Integer = jpegStream.Read(buffer, 0, buffer.Length)
                                                While bytesRead <> 0
                                                    memStream.Write(buffer, 0, bytesRead)
                                                    bytesRead = jpegStream.Read(buffer, 0, buffer.Length)
                                                End While
                                            End Using
                                        End Using

                                        If Not DatabaseSettingsLoader.Options.StopSending Then
                                            Try
                                                ' The footer goes on only when sending, and
                                                ' ContentLength is then taken from the finished
                                                ' buffer. The buffer is copied to an array of
                                                ' exactly that length so the write below matches the
                                                ' declared length.
                                                memStream.Write(endFooter, 0, endFooter.Length)
                                                request.ContentLength = memStream.Length
                                                memStream.Position = 0

                                                Dim tempBuffer As Byte() = New Byte(CInt(memStream.Length - 1)) {}
                                                memStream.Read(tempBuffer, 0, tempBuffer.Length)

                                                memStream.Close()
                                                request.GetRequestStream().Write(tempBuffer, 0, tempBuffer.Length)

                                                response = request.GetResponse()
                                                responseText = New StreamReader(response.GetResponseStream()).ReadToEnd()
                                                response.Close()
                                                ' Success is again a non-empty numeric reply.
                                                ' Anything else is logged with the URL, the row's
                                                ' checked value and a length taken from the image
                                                ' column.
                                                If responseText = "" OrElse Not IsNumeric(responseText) Then
                                                    Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                    ex.Source = ResourceStrings.ReadString(11600)
                                                    DatabaseSettingsLoader.LogException(ex)
                                                End If
                                            Catch ex As WebException

                                                Dim loggedException As New Exception
                                                body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                                Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                                Dim errorReader As IO.StreamReader = Nothing
                                                If Not errorResponse Is Nothing Then
                                                    body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                                    errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                                End If

                                                If errorReader Is Nothing Then
                                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & ResourceStrings.ReadString(7630) & ex.Message & body)
                                                Else
                                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                                End If
                                                loggedException.Source = ResourceStrings.ReadString(11629)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            Catch ex As Exception
                                                Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                loggedException.Source = ResourceStrings.ReadString(11629)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            End Try
                                        End If
                                    End If

                                    ' Second image column of the same row, uploaded like the first
                                    ' to a different URL suffix with its own Source strings. It is
                                    ' attempted even when the first upload failed, because each
                                    ' upload has its own Try.
                                    If Not dr(ResourceStrings.ReadString(11656)) Is DBNull.Value Then

                                        requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(8023) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(1780) & dr(ResourceStrings.ReadString(10453)) & ResourceStrings.ReadString(11675)

                                        request = HttpWebRequest.Create(requestUrl)
                                        SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                        request.KeepAlive = True
                                        request.Timeout = 50000
                                        request.Method = ResourceStrings.ReadString(7519)
                                        responseText = String.Empty

                                        Dim boundary As String = ResourceStrings.ReadString(11197) & DateTime.Now.Ticks.ToString(ResourceStrings.ReadString(11254))
                                        request.ContentType = ResourceStrings.ReadString(11257) & boundary

                                        Dim memStream As New MemoryStream

                                        Dim startHeader As Byte() = Encoding.ASCII.GetBytes(ResourceStrings.ReadString(11318) & boundary & ResourceStrings.ReadString(3914))
                                        Dim endFooter As Byte() = Encoding.ASCII.GetBytes(ResourceStrings.ReadString(11318) & boundary & ResourceStrings.ReadString(11327))

                                        Dim headerTemplate As String = ResourceStrings.ReadString(11332)

                                        memStream.Write(startHeader, 0, startHeader.Length)

                                        Dim partHeader As String = String.Format(headerTemplate, ResourceStrings.ReadString(11538), ResourceStrings.ReadString(11549))

                                        Dim partHeaderBytes As Byte() = Encoding.UTF8.GetBytes(partHeader)

                                        memStream.Write(partHeaderBytes, 0, partHeaderBytes.Length)

                                        Dim imageData As Byte() = CType(dr(ResourceStrings.ReadString(11656)), Byte())
                                        Dim imageStream As New MemoryStream(imageData)
                                        Dim sourceImage As Image = Image.FromStream(imageStream)
                                        Dim convertedImage As Image = Nothing
                                        Using bmp As New Bitmap(sourceImage.Width, sourceImage.Height)
                                            bmp.SetResolution(sourceImage.HorizontalResolution, sourceImage.VerticalResolution)
                                            Using gfx As Graphics = Graphics.FromImage(bmp)
                                                gfx.Clear(Color.White)
                                                gfx.DrawImageUnscaled(sourceImage, 0, 0)
                                            End Using
                                            Using jpegStream As New MemoryStream
                                                bmp.Save(jpegStream, ImageFormat.Jpeg)
                                                jpegStream.Position = 0
                                                Dim buffer As Byte() = New Byte(1024) {}
                                                Dim bytesRead As Integer = jpegStream.Read(buffer, 0, buffer.Length)
                                                While bytesRead <> 0
                                                    memStream.Write(buffer, 0, bytesRead)
                                                    bytesRead = jpegStream.Read(buffer, 0, buffer.Length)
                                                End While
                                            End Using
                                        End Using

                                        If Not DatabaseSettingsLoader.Options.StopSending Then
                                            Try
                                                memStream.Write(endFooter, 0, endFooter.Length)
                                                request.ContentLength = memStream.Length
                                                memStream.Position = 0

                                                Dim tempBuffer As Byte() = New Byte(CInt(memStream.Length - 1)) {}
                                                memStream.Read(tempBuffer, 0, tempBuffer.Length)

                                                memStream.Close()
                                                request.GetRequestStream().Write(tempBuffer, 0, tempBuffer.Length)

                                                response = request.GetResponse()
                                                responseText = New StreamReader(response.GetResponseStream()).ReadToEnd()
                                                response.Close()
                                                If responseText = "" OrElse Not IsNumeric(responseText) Then
                                                    Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11656)).ToString.Length & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                    ex.Source = ResourceStrings.ReadString(11722)
                                                    DatabaseSettingsLoader.LogException(ex)
                                                End If
                                            Catch ex As WebException

                                                Dim loggedException As New Exception
                                                body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                                Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                                Dim errorReader As IO.StreamReader = Nothing
                                                If Not errorResponse Is Nothing Then
                                                    body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                                    errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                                End If

                                                If errorReader Is Nothing Then
                                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11656)).ToString.Length & ResourceStrings.ReadString(7630) & ex.Message & body)
                                                Else
                                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11656)).ToString.Length & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                                End If
                                                loggedException.Source = ResourceStrings.ReadString(11751)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            Catch ex As Exception
                                                Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(11566) & dr(ResourceStrings.ReadString(11124)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11656)).ToString.Length & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                loggedException.Source = ResourceStrings.ReadString(11751)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            End Try
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        stepNo += 1

                        ' Fifth phase: the same multipart upload as the previous phase for rows
                        ' from another query above the watermark. It skips rows whose checked
                        ' column is null, keys the URL by that query's id column, and sends a
                        ' single image column.
                        dt = DatabaseSettingsLoader.ExecuteQuery(ResourceStrings.ReadString(11778) & maxSentDocumentId, True, True, True, 30UI, False)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                            For Each dr In dt.Rows

                                If dr(ResourceStrings.ReadString(10335)) Is DBNull.Value Then
                                Else

                                    If Not dr(ResourceStrings.ReadString(11143)) Is DBNull.Value Then

                                        requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(8023) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(1780) & dr(ResourceStrings.ReadString(9029)) & ResourceStrings.ReadString(11962)

                                        request = HttpWebRequest.Create(requestUrl)
                                        SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                        request.KeepAlive = True
                                        request.Timeout = 50000
                                        request.Method = ResourceStrings.ReadString(7519)
                                        responseText = String.Empty

                                        Dim boundary As String = ResourceStrings.ReadString(11197) & DateTime.Now.Ticks.ToString(ResourceStrings.ReadString(11254))
                                        request.ContentType = ResourceStrings.ReadString(11257) & boundary

                                        Dim memStream As New MemoryStream

                                        Dim startHeader As Byte() = Encoding.ASCII.GetBytes(ResourceStrings.ReadString(11318) & boundary & ResourceStrings.ReadString(3914))
                                        Dim endFooter As Byte() = Encoding.ASCII.GetBytes(ResourceStrings.ReadString(11318) & boundary & ResourceStrings.ReadString(11327))

                                        Dim headerTemplate As String = ResourceStrings.ReadString(11332)

                                        memStream.Write(startHeader, 0, startHeader.Length)

                                        Dim partHeader As String = String.Format(headerTemplate, ResourceStrings.ReadString(11538), ResourceStrings.ReadString(11549))

                                        Dim partHeaderBytes As Byte() = Encoding.UTF8.GetBytes(partHeader)

                                        memStream.Write(partHeaderBytes, 0, partHeaderBytes.Length)

                                        Dim imageData As Byte() = CType(dr(ResourceStrings.ReadString(11143)), Byte())
                                        Dim imageStream As New MemoryStream(imageData)
                                        Dim sourceImage As Image = Image.FromStream(imageStream)
                                        Dim convertedImage As Image = Nothing
                                        Using bmp As New Bitmap(sourceImage.Width, sourceImage.Height)
                                            bmp.SetResolution(sourceImage.HorizontalResolution, sourceImage.VerticalResolution)
                                            Using gfx As Graphics = Graphics.FromImage(bmp)
                                                gfx.Clear(Color.White)
                                                gfx.DrawImageUnscaled(sourceImage, 0, 0)
                                            End Using
                                            Using jpegStream As New MemoryStream
                                                bmp.Save(jpegStream, ImageFormat.Jpeg)
                                                jpegStream.Position = 0
                                                Dim buffer As Byte() = New Byte(1024) {}
                                                Dim bytesRead As Integer = jpegStream.Read(buffer, 0, buffer.Length)
                                                While bytesRead <> 0
                                                    memStream.Write(buffer, 0, bytesRead)
                                                    bytesRead = jpegStream.Read(buffer, 0, buffer.Length)
                                                End While
                                            End Using
                                        End Using

                                        If Not DatabaseSettingsLoader.Options.StopSending Then
                                            Try
                                                memStream.Write(endFooter, 0, endFooter.Length)
                                                request.ContentLength = memStream.Length
                                                memStream.Position = 0

                                                Dim tempBuffer As Byte() = New Byte(CInt(memStream.Length - 1)) {}
                                                memStream.Read(tempBuffer, 0, tempBuffer.Length)

                                                memStream.Close()
                                                request.GetRequestStream().Write(tempBuffer, 0, tempBuffer.Length)

                                                response = request.GetResponse()
                                                responseText = New StreamReader(response.GetResponseStream()).ReadToEnd()
                                                response.Close()
                                                If responseText = "" OrElse Not IsNumeric(responseText) Then
                                                    Dim ex As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(12007) & dr(ResourceStrings.ReadString(10335)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                    ex.Source = ResourceStrings.ReadString(12038)
                                                    DatabaseSettingsLoader.LogException(ex)
                                                End If
                                            Catch ex As WebException

                                                Dim loggedException As New Exception
                                                body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                                Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                                Dim errorReader As IO.StreamReader = Nothing
                                                If Not errorResponse Is Nothing Then
                                                    body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                                    errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                                End If

                                                If errorReader Is Nothing Then
                                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(12007) & dr(ResourceStrings.ReadString(10335)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & ResourceStrings.ReadString(7630) & ex.Message & body)
                                                Else
                                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(12007) & dr(ResourceStrings.ReadString(10335)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                                End If
                                                loggedException.Source = ResourceStrings.ReadString(12079)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            Catch ex As Exception
                                                Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(12007) & dr(ResourceStrings.ReadString(10335)) & ResourceStrings.ReadString(11589) & dr(ResourceStrings.ReadString(11143)).ToString.Length & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                loggedException.Source = ResourceStrings.ReadString(12122)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            End Try
                                        End If
                                    End If
                                End If
                            Next

                        End If

                        stepNo += 1
                        ' Reached only when no exception escaped the posting phases. It writes the
                        ' Remarks captured at the start of the pass as the next watermark, then
                        ' resets retries. A row that failed inside a phase was only logged, so it
                        ' does not block this write.
                        IO.File.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & ResourceStrings.ReadString(7320), currentDetails.Remarks)
                        stepNo += 1
                        retries = 0
                    End If

                    ' List phase. Continue Do starts over with a fresh download whenever an item
                    ' is not ready. Exit Do ends the phase after all items are handled, or on the
                    ' first exception that reaches the catch at the end; such an exception also
                    ' skips the items after it.
                    Do
                        Try
                            ' No Method or body is set, so this is a GET; the URL carries
                            ' Options.Id and PostPaidTypeId. A WebException is only logged, and
                            ' parsing continues with the empty responseText. Any other exception
                            ' is re-thrown with extra text and ends the phase.
                            requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(12165) & DatabaseSettingsLoader.Options.Id & ResourceStrings.ReadString(12222) & DatabaseSettingsLoader.Options.PostPaidTypeId & ResourceStrings.ReadString(12658)
                            responseText = String.Empty
                            request = HttpWebRequest.Create(requestUrl)
                            SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                            Try
                                Dim listResponse As HttpWebResponse = request.GetResponse()
                                responseText = New StreamReader(listResponse.GetResponseStream()).ReadToEnd()
                                ' A status other than OK and BadRequest throws its description.
                                ' BadRequest throws the reply body instead, so the server's own
                                ' message is what gets logged.
                                If listResponse.StatusCode <> HttpStatusCode.OK And listResponse.StatusCode <> HttpStatusCode.BadRequest Then
                                    Throw New Exception(listResponse.StatusDescription)
                                End If
                                If listResponse.StatusCode = HttpStatusCode.BadRequest Then
                                    Throw New Exception(responseText)
                                End If
                                listResponse.Close()
                            Catch ex As WebException

                                Dim loggedException As New Exception
                                body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                Dim errorReader As IO.StreamReader = Nothing
                                If Not errorResponse Is Nothing Then
                                    body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                    errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                End If

                                If errorReader Is Nothing Then
                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(7630) & ex.Message & body)
                                Else
                                    loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                End If
                                loggedException.Source = ResourceStrings.ReadString(12661)
                                DatabaseSettingsLoader.LogException(loggedException)
                            Catch ex As Exception
                                Throw New Exception(ex.Message & ResourceStrings.ReadString(12682))
                            End Try

                            ' The reply is wrapped in a fixed prefix and suffix to form one JSON
                            ' object, then converted to XML under a fixed root name. Each list
                            ' entry becomes a repeated element that GetElementsByTagName can
                            ' enumerate.
                            xml = JsonConvert.DeserializeXmlNode(ResourceStrings.ReadString(12747) & responseText & ResourceStrings.ReadString(8497), ResourceStrings.ReadString(12764))
                            stepNo += 1

                            For payIdx As Integer = 0 To xml.GetElementsByTagName(ResourceStrings.ReadString(12795)).Count - 1
                                ' A fresh payroll, item and payment are built for each list
                                ' element. TaxYear starts at 3 and becomes 1 only when a numeric
                                ' end-month node is found. The six text fields start with the same
                                ' opening delimiter, the matching nodes append to them, and the
                                ' closing delimiter is added after parsing.
                                Dim payroll As New SharedHelpers.PayrollSettings
                                Dim item As New SharedHelpers.LineItem
                                Dim payment As New Payment
                                payment.TypeID = PayType.Internet
                                payroll.TaxYear = 3
                                payroll.Address = ResourceStrings.ReadString(10309)
                                payroll.Phone = ResourceStrings.ReadString(10309)
                                payroll.Email = ResourceStrings.ReadString(10309)
                                payroll.PostalCode = ResourceStrings.ReadString(10309)
                                payroll.Country = ResourceStrings.ReadString(10309)
                                payroll.City = ResourceStrings.ReadString(10309)

                                For childIdx As Integer = 0 To xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes.Count - 1
                                    Dim nodeName As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).Name
                                    Dim nodeValue As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).InnerText
                                    ' rrn joins node name, value and element index with a
                                    ' separator, so an exception thrown while converting a node is
                                    ' logged with the node that caused it.
                                    rrn = nodeName & ResourceStrings.ReadString(1783) & nodeValue & ResourceStrings.ReadString(1783) & payIdx

                                    If nodeName = ResourceStrings.ReadString(12804) Then
                                        ' CLng throws for a non-numeric value. The exception
                                        ' reaches the catch at the end of the Do and ends the list
                                        ' phase for this pass.
                                        payroll.Total = CLng(nodeValue)
                                    ElseIf nodeName = ResourceStrings.ReadString(12809) Then
                                        If nodeValue.Replace(ResourceStrings.ReadString(2442), "") <> "" AndAlso IsNumeric(nodeValue) Then
                                            payroll.Limit = CLng(nodeValue)
                                        End If
                                    ElseIf nodeName = ResourceStrings.ReadString(12828) Then
                                        ' Address text has the two delimiter strings removed
                                        ' before being appended, so the values end up inside the
                                        ' single pair added at setup and after parsing; one
                                        ' substring is also replaced.
                                        payroll.Address &= nodeValue.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "").Replace(ResourceStrings.ReadString(8628), ResourceStrings.ReadString(5512))
                                    ElseIf nodeName = ResourceStrings.ReadString(12875) Then
                                        payroll.PostalCode &= nodeValue.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "")
                                    ElseIf nodeName = ResourceStrings.ReadString(12920) Then
                                    ElseIf nodeName = ResourceStrings.ReadString(12961) Then
                                        payroll.Phone &= nodeValue.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "")
                                    ElseIf nodeName = ResourceStrings.ReadString(13004) Then
                                        payroll.Email &= nodeValue.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "")
                                    ElseIf nodeName = ResourceStrings.ReadString(13063) Then
                                        Dim countryText As String = nodeValue
                                        For partIdx As Integer = 0 To countryText.Split(CChar(ResourceStrings.ReadString(13112))).Length - 1
                                            payroll.Country &= countryText.Replace(ResourceStrings.ReadString(13119), ResourceStrings.ReadString(1862)).Replace(ResourceStrings.ReadString(13130), ResourceStrings.ReadString(13137)).Replace(ResourceStrings.ReadString(13140), ResourceStrings.ReadString(13137)).Replace(ResourceStrings.ReadString(13147), "").Replace(ResourceStrings.ReadString(13150), "").Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "")
                                        Next
                                    ElseIf nodeName = ResourceStrings.ReadString(13153) Then
                                        If nodeValue IsNot Nothing AndAlso nodeValue <> "" Then
                                            payroll.Index = CInt(nodeValue)
                                        End If
                                    ElseIf nodeName = ResourceStrings.ReadString(13178) Then
                                        If nodeValue IsNot Nothing AndAlso nodeValue <> "" Then
                                            payroll.GrossPay = CLng(nodeValue)
                                        End If
                                    ElseIf nodeName = ResourceStrings.ReadString(13199) Then
                                        If nodeValue IsNot Nothing AndAlso nodeValue <> "" Then
                                            payroll.NetPay = CLng(nodeValue.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), ""))
                                        End If
                                    ElseIf nodeName = ResourceStrings.ReadString(13236) Then
                                        payroll.Notes = nodeValue
                                    ElseIf nodeName = ResourceStrings.ReadString(13261) Then
                                        ' Only a non-empty numeric value sets EndMonth, and it
                                        ' switches TaxYear from its default 3 to 1.
                                        If nodeValue IsNot Nothing AndAlso (nodeValue <> "" AndAlso IsNumeric(nodeValue)) Then
                                            payroll.EndMonth = CInt(nodeValue)
                                            payroll.TaxYear = 1
                                        End If
                                    ElseIf nodeName = ResourceStrings.ReadString(13284) Then
                                        If nodeValue IsNot Nothing AndAlso nodeValue <> "" Then
                                            payroll.EmployeeName = nodeValue
                                        End If
                                    ElseIf nodeName = ResourceStrings.ReadString(13297) Then
                                    ElseIf nodeName = ResourceStrings.ReadString(13316) Then
                                        For unitIdx As Integer = 0 To xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes.Count - 1
                                            Dim unitName As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes(unitIdx).Name
                                            Dim unitValue As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes(unitIdx).InnerText
                                            If unitName = ResourceStrings.ReadString(8628) Then
                                            ElseIf unitName = ResourceStrings.ReadString(13316) Then
                                                item.Unit = unitValue
                                            End If
                                        Next
                                    ElseIf nodeName = ResourceStrings.ReadString(13331) Then
                                        ' Payment sub-nodes fill RRN, Amount and Pan. CULng throws
                                        ' for a negative or non-numeric amount, which ends the
                                        ' list phase like other conversion failures.
                                        For paymentIdx As Integer = 0 To xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes.Count - 1
                                            Dim paymentField As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes(paymentIdx).Name
                                            Dim paymentValue As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes(paymentIdx).InnerText
                                            If paymentField = ResourceStrings.ReadString(8628) Then
                                            ElseIf paymentField = ResourceStrings.ReadString(13352) Then
                                                payment.RRN = paymentValue
                                            ElseIf paymentField = ResourceStrings.ReadString(13365) Then
                                                payment.Amount = CULng(paymentValue)
                                            ElseIf paymentField = ResourceStrings.ReadString(13378) Then
                                                payment.Pan = paymentValue
                                            End If
                                        Next
                                    ElseIf nodeName = ResourceStrings.ReadString(13397) Then
                                        ' Detail sub-nodes fill the line item. Two detail names
                                        ' can supply EmployeeName, but only while it is still
                                        ' empty after one substring is removed. A top-level name
                                        ' therefore wins; otherwise the first of the two to appear
                                        ' in the element wins.
                                        For detailIdx As Integer = 0 To xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes.Count - 1
                                            Dim detailName As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes(detailIdx).Name
                                            Dim detailValue As String = xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).ChildNodes(childIdx).ChildNodes(detailIdx).InnerText
                                            If detailName = ResourceStrings.ReadString(8628) Then
                                            ElseIf detailName = ResourceStrings.ReadString(13406) Then
                                                item.Description = detailValue
                                            ElseIf detailName = ResourceStrings.ReadString(13284) Then
                                                If payroll.EmployeeName Is Nothing OrElse payroll.EmployeeName.Replace(ResourceStrings.ReadString(2442), "") = "" Then
                                                    payroll.EmployeeName = detailValue
                                                End If
                                            ElseIf detailName = ResourceStrings.ReadString(13423) Then
                                                item.Owner = detailValue
                                            ElseIf detailName = ResourceStrings.ReadString(13316) Then
                                            ElseIf detailName = ResourceStrings.ReadString(13434) Then
                                                item.Tag = detailValue
                                            ElseIf detailName = ResourceStrings.ReadString(13455) Then
                                                If detailValue <> "" Then
                                                    item.Rank = CInt(detailValue)
                                                End If
                                            ElseIf detailName = ResourceStrings.ReadString(13478) Then
                                                If payroll.EmployeeName Is Nothing OrElse payroll.EmployeeName.Replace(ResourceStrings.ReadString(2442), "") = "" Then
                                                    payroll.EmployeeName = detailValue
                                                End If
                                            End If
                                        Next
                                    End If
                                Next

                                ' Bonus is gross minus net, and Level is their ratio rounded by
                                ' CInt. Gross 1000 and net 800 give Bonus 200 and 200/1000 = 0.2,
                                ' so Level is 0. With GrossPay 0 the division yields NaN or
                                ' infinity, CInt throws, and the list phase ends through the catch
                                ' below.
                                payroll.Bonus = payroll.GrossPay - payroll.NetPay
                                payroll.Level = CInt(payroll.Bonus / payroll.GrossPay)
                                payroll.Address &= ResourceStrings.ReadString(8497)
                                payroll.Phone &= ResourceStrings.ReadString(8497)
                                payroll.Email &= ResourceStrings.ReadString(8497)
                                payroll.PostalCode &= ResourceStrings.ReadString(8497)
                                payroll.Country &= ResourceStrings.ReadString(8497)
                                payroll.City &= ResourceStrings.ReadString(8497)
                                payroll.Region = ResourceStrings.ReadString(8497)
                                ' Region holds one entry per comma-separated position of Email:
                                ' 100 minus the rounded percentage of the Email number over the
                                ' Phone number at that position. Values 30 and 40 give 100*30/40 =
                                ' 75, so the entry is 25. Both lists lose their delimiters before
                                ' splitting, and a missing, zero or non-numeric Phone entry
                                ' throws.
                                For regionIdx As Integer = 0 To payroll.Email.Split(","c).Length - 1
                                    If regionIdx > 0 Then
                                        payroll.Region &= ResourceStrings.ReadString(1862)
                                    End If
                                    payroll.Region &= (100 - CInt(100 * CInt(payroll.Email.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "").Split(","c)(regionIdx)) / CInt(payroll.Phone.Replace(ResourceStrings.ReadString(10309), "").Replace(ResourceStrings.ReadString(8497), "").Split(","c)(regionIdx))) / 1)
                                Next
                                payroll.Region &= ResourceStrings.ReadString(8497)
                                lineCount = 0
                                ' The line item's code is the employee name, whichever of the
                                ' top-level or detail sources supplied it.
                                item.ItemCode = payroll.EmployeeName

                                ' An item with the fixed address value or a zero total triggers a
                                ' fresh download of the whole list, up to 10 times counted by
                                ' retries, with no sleep between downloads. Starting from retries
                                ' 0, a list whose item stays unready is fetched 11 times in a row
                                ' before that item is finally logged.
                                If (payroll.Address = ResourceStrings.ReadString(13489) Or payroll.Total = 0) And retries < 10 Then
                                    retries += 1
                                    Continue Do
                                End If

                                ' Once retries reaches 10, such an item is logged with the
                                ' element's full text and skipped. The immediate throw and catch
                                ' only build an Exception to hand to LogException.
                                If payroll.Address = ResourceStrings.ReadString(13489) Or payroll.Total = 0 Then
                                    Try
                                        Throw New Exception(xml.GetElementsByTagName(ResourceStrings.ReadString(12795))(payIdx).InnerText)
                                    Catch ex As Exception
                                        ex.Source = ResourceStrings.ReadString(13494)
                                        DatabaseSettingsLoader.LogException(ex)
                                    End Try
                                Else
                                    ' LoadPayments receives the parsed values positionally. A
                                    ' Nothing result throws DatabaseSettingsLoader.ErrorMessage,
                                    ' and a single-column result throws its first cell as the
                                    ' error text. Both end the list phase through the catch below,
                                    ' so later items wait for the next pass.
                                    Dim result As DataTable = DatabaseSettingsLoader.LoadPayments(batchId, payroll.PostalCode, ResourceStrings.ReadString(13489), payroll.Address, payroll.Phone, True, New Payment() {payment}, 0, 3, 0, CInt(payroll.Total), item, payroll.TaxYear, payroll.Bonus, 0, "", payroll.Country, "", payroll.Region, 0, payroll.EndMonth, Nothing, payroll.Index, 0, Nothing, Nothing, 0, 0, 0, Nothing, False, 0)
                                    If result Is Nothing Then
                                        Throw New Exception(DatabaseSettingsLoader.ErrorMessage)
                                    End If
                                    If result.Columns.Count = 1 Then
                                        Throw New Exception(CStr(result.Rows(0)(0)))
                                    End If

                                    ' The payment body joins the fifth cell, a single character of
                                    ' the second cell at an index parsed from a fixed string, and
                                    ' the first cell of the result row. Chars throws if the second
                                    ' cell's text is shorter than that index.
                                    Dim paymentBody As String = result.Rows(0)(4) & result.Rows(0)(1).ToString.Chars(CInt(ResourceStrings.ReadString(1786))) & result.Rows(0)(0)
                                    bytes = Encoding.UTF8.GetBytes(paymentBody)
                                    ' Posted to a URL ending in the item's total, with the same 50
                                    ' second timeout and content type as the posting phases.
                                    requestUrl = DatabaseSettingsLoader.Options.BaseUrl & ResourceStrings.ReadString(13529) & payroll.Total
                                    responseText = String.Empty

                                    request = HttpWebRequest.Create(requestUrl)
                                    SetBasicAuthHeader(request, DatabaseSettingsLoader.Options.ApiUser, DatabaseSettingsLoader.Options.ApiPassword)
                                    request.Timeout = 50000
                                    request.Method = ResourceStrings.ReadString(7519)
                                    request.ContentType = ResourceStrings.ReadString(7528)
                                    request.Credentials = CredentialCache.DefaultCredentials
                                    request.ContentLength = bytes.Length

                                    request.GetRequestStream().Write(bytes, 0, bytes.Length)

                                    If Not DatabaseSettingsLoader.Options.StopSending Then
                                        Try
                                            Dim saveResponse As HttpWebResponse = request.GetResponse()
                                            ' OK and NoContent count as success, and the reply
                                            ' body is read only so that read errors get logged.
                                            ' Any other status is logged with the payment body.
                                            ' Failures here are logged without stopping the item
                                            ' loop.
                                            If saveResponse.StatusCode = HttpStatusCode.OK Or saveResponse.StatusCode = HttpStatusCode.NoContent Then
                                                Using reader As New StreamReader(saveResponse.GetResponseStream())
                                                    Try
                                                        responseText = reader.ReadToEnd()
                                                    Catch ex As Exception
                                                        Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & paymentBody & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                        loggedException.Source = ResourceStrings.ReadString(13552)
                                                        DatabaseSettingsLoader.LogException(loggedException)
                                                    End Try
                                                End Using
                                            Else
                                                Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & paymentBody & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                                loggedException.Source = ResourceStrings.ReadString(13575)
                                                DatabaseSettingsLoader.LogException(loggedException)
                                            End If
                                        Catch ex As WebException

                                            Dim loggedException As New Exception
                                            body = ResourceStrings.ReadString(7608) & ex.Status.ToString
                                            Dim errorResponse As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                                            Dim errorReader As IO.StreamReader = Nothing
                                            If Not errorResponse Is Nothing Then
                                                body &= errorResponse.StatusCode.ToString & ResourceStrings.ReadString(7627) & If(errorResponse.StatusDescription IsNot Nothing, errorResponse.StatusDescription, "")
                                                errorReader = New IO.StreamReader(errorResponse.GetResponseStream)
                                            End If

                                            If errorReader Is Nothing Then
                                                loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & paymentBody & ResourceStrings.ReadString(7630) & ex.Message & body)
                                            Else
                                                loggedException = New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & paymentBody & ResourceStrings.ReadString(7641) & errorReader.ReadToEnd & body)
                                            End If
                                            loggedException.Source = ResourceStrings.ReadString(12661)
                                            DatabaseSettingsLoader.LogException(loggedException)
                                        Catch ex As Exception
                                            Dim loggedException As New Exception(ResourceStrings.ReadString(7574) & requestUrl & ResourceStrings.ReadString(8783) & paymentBody & ResourceStrings.ReadString(7630) & ex.Message & If(responseText Is Nothing, "", ResourceStrings.ReadString(7583) & responseText))
                                            loggedException.Source = ResourceStrings.ReadString(12661)
                                            DatabaseSettingsLoader.LogException(loggedException)
                                        End Try
                                    End If
                                    payroll.Total = 0
                                End If
                            Next
                            stepNo += 1
                            Exit Do
                        Catch ex As Exception
                            ' The Source carries stepNo and rrn, so a conversion failure names the
                            ' last node read. Because of Exit Do, such failures are not retried
                            ' until the next pass.
                            ex.Source = ResourceStrings.ReadString(13598) & stepNo & ResourceStrings.ReadString(7448) & rrn
                            DatabaseSettingsLoader.LogException(ex)
                            Exit Do
                        End Try
                    Loop
                Catch ex As Exception
                    ' Anything not handled inside a phase ends the pass here. The watermark file
                    ' is written only after all posting phases, so the rows above the old
                    ' watermark are picked up again on the next pass.
                    ex.Source = ResourceStrings.ReadString(13639) & stepNo
                    DatabaseSettingsLoader.LogException(ex)
                End Try
                ' SleepTime is multiplied by 10000 ms, so a SleepTime of 6 sleeps 60 seconds.
                ' AllStop is tested only at the top of the loop, so a stop request waits for the
                ' current pass and this sleep to finish.
                System.Threading.Thread.Sleep(DatabaseSettingsLoader.Options.SleepTime * 10000)
            End While

            ' Runs once after AllStop ends the loop. The throw only gives LogException an
            ' Exception whose message records the AllStop value.
            Try
                Throw New Exception(ResourceStrings.ReadString(13664) & AllStop.ToString)
            Catch ax As Exception
                ax.Source = ResourceStrings.ReadString(13683)
                DatabaseSettingsLoader.LogException(ax)
            End Try
        End Sub
    End Class
End Namespace
