' Loads pages of product rows for a period from SQL Server stored procedures into DataTables. Each
' function opens its own connection, built from BaseConnectionString plus the catalog fragment in
' myConnectionDB. It binds its arguments as typed parameters, fills a new table through a
' SqlDataAdapter, and returns Nothing after logging any failure. If the connection cannot be
' opened, it also sets the shared ActivationClass.IsConnected to False and fills DbFailureTitle,
' DbFailureMessage and DbFailureStyle for the caller; a successful open sets IsConnected to True.
' DbFailureMessage is cleared on entry, so after a Nothing return it is empty only when the query
' failed rather than the connection.
Imports System.Data.SqlClient

Namespace A
Partial Module PosDatabase

#Region "Data.DataSetAPI"
#End Region
    ''' <summary>
    ''' Holds only the Initial Catalog taken from My.Settings.ConnectionString, prefixed with ";" so
    ''' it can be appended straight to BaseConnectionString. For a catalog named Shop the value is
    ''' ";Initial Catalog=Shop". It is computed once, when the module is first used.
    ''' </summary>
    Public myConnectionDB As String = ";Initial Catalog=" & New SqlConnectionStringBuilder(My.Settings.ConnectionString).InitialCatalog


    ''' <summary>
    ''' Runs GetProductPeriod1Ver16 with seventeen parameters. Sentinel arguments become SQL NULL:
    ''' custId and soProductId at -1, and stockPrOfFakturPinjamanId at 0. It returns the filled
    ''' table, which may have zero rows, or Nothing on any failure.
    ''' </summary>
    Public Function GetProductPeriod1Ver16(ByVal top As Integer, ByVal pageIndex As Integer, ByVal cabangId As Integer, ByVal kategoriId As Integer, ByVal merekId As Integer, ByVal showAll As Boolean, ByVal noLimit As Boolean, ByVal barcode As Object, ByVal banyakUnit As Integer, Optional ByVal initialFilter As Integer = 0, Optional ByVal initialFom As Integer = 0, Optional ByVal orderId As Integer = 0, Optional ByVal custId As Integer = -1, Optional ByVal soProductId As Integer = -1, Optional ByVal showAllData As Boolean = False, Optional stockPrOfFakturPinjamanId As Integer = 0) As DataTable
        Try
            DbFailureMessage = ""
            Dim table As DataTable = New DataTable
            ' Using disposes the connection on every exit, including the early Return Nothing when
            ' opening fails.
            Using conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(BaseConnectionString & myConnectionDB)
                Dim command As SqlCommand
                command = New SqlCommand
                command.Connection = conn
                command.CommandType = CommandType.StoredProcedure
                ' The adapter keeps a reference to the command, so the CommandText and parameters
                ' set further down are what Fill executes.
                Dim da As SqlDataAdapter = New SqlDataAdapter(command)
                Try
                    ' Opening is caught separately from the outer handler so that only a
                    ' connection failure sets the DbFailure fields and clears IsConnected.
                    conn.Open()
                Catch ex As Exception
                    ' The numeric suffix on Source tells apart the logged failure points in this
                    ' module.
                    ex.Source = myPrgName & ": 326"
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    DbFailureTitle = msgTitle
                    DbFailureMessage = msgNoConnection2
                    DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                ''----''
                command.Parameters.Clear()
                command.Parameters.Add("@Top", SqlDbType.Int)
                command.Parameters("@Top").Value = top
                Dim pageIndexParam As SqlParameter
                pageIndexParam = command.Parameters.Add("@PageIndex", SqlDbType.Int)
                command.Parameters("@PageIndex").Value = pageIndex
                Dim cabangIdParam As SqlParameter
                cabangIdParam = command.Parameters.Add("@CabangID", SqlDbType.Int)
                command.Parameters("@CabangID").Value = cabangId
                command.Parameters.Add("@KategoriID", SqlDbType.Int)
                command.Parameters("@KategoriID").Value = kategoriId
                Dim merekIdParam As SqlParameter
                merekIdParam = command.Parameters.Add("@MerekId", SqlDbType.Int)
                command.Parameters("@MerekId").Value = merekId
                command.Parameters.Add("@ShowAll", SqlDbType.Bit)
                command.Parameters("@ShowAll").Value = showAll
                Dim noLimitParam As SqlParameter
                noLimitParam = command.Parameters.Add("@NoLimit", SqlDbType.Bit)
                command.Parameters("@NoLimit").Value = noLimit
                Dim barcodeParam As SqlParameter
                barcodeParam = command.Parameters.Add("@Barcode", SqlDbType.Int)
                ' The Object value is stored as given and converted to Int only when the command
                ' runs, so a non-numeric value throws inside Fill and reaches the outer handler.
                command.Parameters("@Barcode").Value = barcode
                command.Parameters.Add("@InitialFilter", SqlDbType.Int)
                command.Parameters("@InitialFilter").Value = initialFilter
                command.Parameters.Add("@InitialFom", SqlDbType.Int)
                command.Parameters("@InitialFom").Value = initialFom
                Dim orderIdParam As SqlParameter
                orderIdParam = command.Parameters.Add("@OrderID", SqlDbType.Int)
                command.Parameters("@OrderID").Value = orderId
                Dim availableParam As SqlParameter
                availableParam = command.Parameters.Add("@Available", SqlDbType.Int)
                Dim availableValueParam As SqlParameter
                availableValueParam = command.Parameters("@Available")
                ' The available-stock flag is 0 when myServiceON is set; otherwise it comes from
                ' CurrentStation.AvailableStock.
                If myServiceON Then availableValueParam.Value = 0 Else availableValueParam.Value = CurrentStation.AvailableStock
                command.Parameters.Add("@BanyakUnit", SqlDbType.Int)
                command.Parameters("@BanyakUnit").Value = banyakUnit
                command.Parameters.Add("@CustID", SqlDbType.Int)
                ' IIf returns Object, so either DBNull.Value or the boxed id fits Value. For
                ' example, -1 sends NULL and 5 sends 5.
                command.Parameters("@CustID").Value = IIf(custId = -1, DBNull.Value, custId)
                Dim soProductIdParam As SqlParameter
                soProductIdParam = command.Parameters.Add("@SO_ProductID", SqlDbType.Int)
                command.Parameters("@SO_ProductID").Value = IIf(soProductId = -1, DBNull.Value, soProductId)
                Dim showAllDataParam As SqlParameter
                showAllDataParam = command.Parameters.Add("@showAllData", SqlDbType.Bit)
                command.Parameters("@showAllData").Value = showAllData
                Dim stockPrOfFakturPinjamanIdParam As SqlParameter
                stockPrOfFakturPinjamanIdParam = command.Parameters.Add("@StockPrOfFakturPinjamanID", SqlDbType.Int)
                ' Comparing an Integer to Nothing compares it to 0, so the default 0 sends NULL
                ' and any other id is passed through.
                command.Parameters("@StockPrOfFakturPinjamanID").Value = IIf(stockPrOfFakturPinjamanId = Nothing, DBNull.Value, stockPrOfFakturPinjamanId)
                ' The timeout is 180 seconds, longer than the 120 used by the New variant.
                command.CommandTimeout = 180
                command.CommandText = "GetProductPeriod1Ver16"
                ' The connection was opened beforehand, so Fill leaves it open; Close is reached
                ' only if Fill succeeds, and Using covers the other paths.
                da.Fill(table)
                conn.Close()
            End Using
            Return table
        Catch ex As Exception
            ex.Source = myPrgName & ": 335"
            LogError(ex, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Calls the GetProductPeriod1Ver16NEW procedure with eleven parameters: the paging, filter,
    ''' barcode, initial-filter and unit-count values. It sends no available-stock, customer, SO
    ''' product or order values. Failures return Nothing, as in the function above.
    ''' </summary>
    Public Function GetProductPeriod1Ver16New(ByVal top As Integer, ByVal pageIndex As Integer, ByVal cabangId As Integer, ByVal kategoriId As Integer, ByVal merekId As Integer, ByVal showAll As Boolean, ByVal noLimit As Boolean, ByVal barcode As Object, ByVal banyakUnit As Integer, Optional ByVal initialFilter As Integer = 0, Optional ByVal initialFom As Integer = 0, Optional ByVal orderId As Integer = 0, Optional ByVal custId As Integer = -1, Optional ByVal soProductId As Integer = -1) As DataTable
        Try
            DbFailureMessage = ""
            Dim table As DataTable = New DataTable
            ' The connection is released by the Finally below instead of Using; the effect is the
            ' same on every exit path.
            Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(BaseConnectionString & myConnectionDB)
            Try
                Dim command As SqlCommand
                command = New SqlCommand
                command.Connection = conn
                command.CommandType = CommandType.StoredProcedure
                Dim da As SqlDataAdapter = New SqlDataAdapter(command)
                Try
                    conn.Open()
                Catch ex As Exception
                    ex.Source = myPrgName & ": 399"
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    DbFailureTitle = msgTitle
                    DbFailureMessage = msgNoConnection2
                    DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    ' This Return still passes through the Finally, so the unopened connection is
                    ' disposed.
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                ''----''
                command.Parameters.Clear()
                Dim topParam As SqlParameter
                topParam = command.Parameters.Add("@Top", SqlDbType.Int)
                command.Parameters("@Top").Value = top
                Dim pageIndexParam As SqlParameter
                pageIndexParam = command.Parameters.Add("@PageIndex", SqlDbType.Int)
                command.Parameters("@PageIndex").Value = pageIndex
                Dim cabangIdParam As SqlParameter
                cabangIdParam = command.Parameters.Add("@CabangID", SqlDbType.Int)
                command.Parameters("@CabangID").Value = cabangId
                command.Parameters.Add("@KategoriID", SqlDbType.Int)
                command.Parameters("@KategoriID").Value = kategoriId
                Dim noLimitParam As SqlParameter
                noLimitParam = command.Parameters.Add("@NoLimit", SqlDbType.Bit)
                command.Parameters("@NoLimit").Value = noLimit
                Dim merekIdParam As SqlParameter
                merekIdParam = command.Parameters.Add("@MerekId", SqlDbType.Int)
                command.Parameters("@MerekId").Value = merekId
                command.Parameters.Add("@Barcode", SqlDbType.Int)
                command.Parameters("@Barcode").Value = barcode
                Dim initialFilterParam As SqlParameter
                initialFilterParam = command.Parameters.Add("@InitialFilter", SqlDbType.Int)
                command.Parameters("@InitialFilter").Value = initialFilter
                command.Parameters.Add("@InitialFom", SqlDbType.Int)
                command.Parameters("@InitialFom").Value = initialFom
                Dim banyakUnitParam As SqlParameter
                banyakUnitParam = command.Parameters.Add("@BanyakUnit", SqlDbType.Int)
                command.Parameters("@BanyakUnit").Value = banyakUnit
                ' The timeout is 120 seconds for this procedure.
                command.CommandTimeout = 120
                command.CommandText = "GetProductPeriod1Ver16NEW"
                da.Fill(table)
                conn.Close()
            Finally
                ' Dispose also closes the connection when Fill threw before Close ran.
                If conn IsNot Nothing Then DirectCast(conn, IDisposable).Dispose()
            End Try
            Return table
        Catch ex As Exception
            ex.Source = myPrgName & ": 413"
            ' The second argument is True here, unlike every other LogError call in these
            ' functions.
            LogError(ex, True)
            Return Nothing
        End Try
    End Function
End Module
End Namespace
