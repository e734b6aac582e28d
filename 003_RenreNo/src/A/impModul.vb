' Saves one row of the [Items] table and reads it back. ExecuteInsertCommand_ opens a connection
' from the module-level connection string and binds each argument as a typed parameter. It then
' runs an INSERT when the id argument is -1, or otherwise an UPDATE of that row, and finally
' selects the row by its id into a DataTable. m_CompanyID and m_Factor are shared module state
' that callers set before the call, because the insert embeds the first and the sale price is
' scaled by the second. A connection failure fills _judul, _pesan and _style for the caller, and
' any failure yields False instead of a table.
Namespace A
Partial Module impModul
    ''' <summary>
    ''' Read once when the module is first initialised, so a later settings change only reaches this
    ''' field if it is reassigned.
    ''' </summary>
    Public m_con As String = My.Settings.ConnectionString
    Public _judul As String
    Public _pesan As String
    ''' <summary>
    ''' Written into the INSERT text as a literal, while the UPDATE never sets CompanyID, so an
    ''' existing row keeps its original company.
    ''' </summary>
    Public m_CompanyID As Integer
    Public _style As MsgBoxStyle
    ''' <summary>
    ''' Multiplier for the outgoing sale price before storage; as an Integer field it is 0 until
    ''' assigned.
    ''' </summary>
    Public m_Factor As Integer

    ''' <summary>
    ''' Returns a DataTable holding the saved row on success and the Boolean False on failure, so
    ''' callers must test the type of the result. Pass xSatisID = -1 to insert; any other value
    ''' updates the row with that SatisID.
    ''' </summary>
    Function ExecuteInsertCommand_(xName As String, xDescription As String, xSaleInvNo As String, _
                                 xPID As String, xSaleInvOperator As String, xBarcode As String, _
                                 xProductNo As String, xCustomerID As String, xUserID As String, _
                                 xSaleItemID As String, xItemID As String, _
                                 xStoreID As Object, xSalePriceOut As Object, _
                                 xSaleInvDate As Boolean, xIsActive As Boolean, xIsService As Boolean, _
                                 xIsStock As Boolean, xIsPrice As Boolean, xIsTax As Boolean, _
                                 xSaleOuterPercent As Object, xSalePriceIn As Object, _
                                 xSaleVatPercent As Object, xSaleQT As Object, _
                                 xSatisID As Integer, xUnitID As Short, _
                                 xUOMFactor As String, xPLUCode As ULong, _
                                 xFromStockID As Integer, xToStockID As Integer, _
                                 xSaleItemDiscount As String, xSaleInvDiscount As ULong, _
                                 xStockID As Integer, xUOMID As String, _
                                 xTransAcountID As Integer, _
                                 xTransfereOperatorID As String, xWaktuMasuk As Integer) As Object

        Try
            Using conn As New Data.SqlClient.SqlConnection(m_con)
                Dim cmd As New Data.SqlClient.SqlCommand
                cmd.Connection = conn
                cmd.CommandType = Data.CommandType.Text

                ' The adapter holds the command object itself, so each later Fill runs whatever
                ' CommandText is set at that moment; one adapter serves both the write and the
                ' read-back.
                Dim queryAdapter As New Data.SqlClient.SqlDataAdapter(cmd)

                ' A failed open is handled here rather than by the outer catch so that the
                ' connection flag and the notification fields get set; returning leaves the Using
                ' block, which disposes the connection.
                Try
                    conn.Open()
                Catch ex As Exception
                    ex.Source = "Provider Connection"
                    LogError(ex, False)

                    ActivationClass.IsConnected = False

                    _judul = "Notifikasi Online Server Error"
                    _pesan = "STATUS Online : False"
                    _style = MsgBoxStyle.Critical

                    Return False
                End Try
                ActivationClass.IsConnected = True

                cmd.Parameters.Clear()

                cmd.Parameters.Add("@Name", SqlDbType.NVarChar).Value = xName
                ' Nothing, or a string made only of spaces, is stored as NULL; for example "  "
                ' loses its spaces, equals the empty string and becomes DBNull.
                cmd.Parameters.Add("@PID", SqlDbType.NVarChar).Value = IIf(xPID Is Nothing OrElse xPID.Replace(" ", "") = "", DBNull.Value, xPID)
                cmd.Parameters.Add("@CustomerID", SqlDbType.NVarChar).Value = xCustomerID
                cmd.Parameters.Add("@UserID", SqlDbType.NVarChar).Value = xUserID
                cmd.Parameters.Add("@SaleItemID", SqlDbType.NVarChar).Value = xSaleItemID
                cmd.Parameters.Add("@ItemID", SqlDbType.NVarChar).Value = xItemID
                cmd.Parameters.Add("@ProductNo", SqlDbType.NVarChar).Value = xProductNo

                cmd.Parameters.Add("@Description", SqlDbType.VarChar).Value = xDescription

                cmd.Parameters.Add("@SaleInvNo", SqlDbType.VarChar).Value = xSaleInvNo
                cmd.Parameters.Add("@SaleInvOperator", SqlDbType.VarChar).Value = xSaleInvOperator
                ' A barcode made only of spaces is stored as NULL rather than as an empty string.
                cmd.Parameters.Add("@Barcode", SqlDbType.VarChar).Value = IIf(xBarcode.Replace(" ", "") = "", DBNull.Value, xBarcode)

                cmd.Parameters.Add("@SaleInvDate", SqlDbType.Bit).Value = xSaleInvDate
                cmd.Parameters.Add("@IsActive", SqlDbType.Bit).Value = xIsActive
                cmd.Parameters.Add("@IsService", SqlDbType.Bit).Value = xIsService
                cmd.Parameters.Add("@IsStock", SqlDbType.Bit).Value = xIsStock
                cmd.Parameters.Add("@IsPrice", SqlDbType.Bit).Value = xIsPrice
                cmd.Parameters.Add("@IsTax", SqlDbType.Bit).Value = xIsTax

                cmd.Parameters.Add("@StoreID", SqlDbType.SmallInt).Value = xStoreID

                ' A DBNull price stays NULL; any other value is multiplied late-bound by m_Factor,
                ' so with m_Factor 100 a price of 12.5 is sent as 1250.
                cmd.Parameters.Add("@SalePriceOut", SqlDbType.Int).Value = If(xSalePriceOut Is DBNull.Value, DBNull.Value, xSalePriceOut * m_Factor)
                cmd.Parameters.Add("@SaleQT", SqlDbType.Int).Value = xSaleQT
                cmd.Parameters.Add("@SaleVatPercent", SqlDbType.Int).Value = xSaleVatPercent
                cmd.Parameters.Add("@SaleOuterPercent", SqlDbType.Int).Value = xSaleOuterPercent
                cmd.Parameters.Add("@SalePriceIn", SqlDbType.Int).Value = xSalePriceIn

                ' Zero serves as the no-value marker for this and the numeric ids below: a UnitID
                ' of 0 is sent as NULL, while 5 is sent as 5.
                cmd.Parameters.Add("@UnitID", SqlDbType.SmallInt).Value = IIf(xUnitID = 0, DBNull.Value, xUnitID)
                cmd.Parameters.Add("@UOMFactor", SqlDbType.VarChar).Value = xUOMFactor
                cmd.Parameters.Add("@PLUCode", SqlDbType.BigInt).Value = IIf(xPLUCode = 0, DBNull.Value, xPLUCode)

                'FromStock/ToStock
                cmd.Parameters.Add("@FromStockID", SqlDbType.Int).Value = IIf(xFromStockID = 0, DBNull.Value, xFromStockID)
                cmd.Parameters.Add("@ToStockID", SqlDbType.Int).Value = IIf(xToStockID = 0, DBNull.Value, xToStockID)

                cmd.Parameters.Add("@SaleItemDiscount", SqlDbType.NVarChar, 250).Value = xSaleItemDiscount
                cmd.Parameters.Add("@SaleInvDiscount", SqlDbType.BigInt).Value = IIf(xSaleInvDiscount = 0, DBNull.Value, xSaleInvDiscount)

                cmd.Parameters.Add("@StockID", SqlDbType.Int).Value = IIf(xStockID = 0, DBNull.Value, xStockID)

                cmd.Parameters.Add("@UOMID", SqlDbType.NVarChar, 250).Value = xUOMID

                'Transfer
                cmd.Parameters.Add("@TransAcountID", SqlDbType.Int).Value = IIf(xTransAcountID = 0, DBNull.Value, xTransAcountID)
                cmd.Parameters.Add("@Operator", SqlDbType.VarChar, 50).Value = xTransfereOperatorID
                ' If with CObj gives both branches the type Object, so the value is either DBNull
                ' or the boxed integer.
                cmd.Parameters.Add("@WaktuMasuk", SqlDbType.TinyInt).Value = If(xWaktuMasuk = 0, DBNull.Value, CObj(xWaktuMasuk))

                ' -1 selects the insert path, whose trailing SELECT returns the new identity as a
                ' one-row column named XX.
                If xSatisID = -1 Then
                    Dim strTable As String = ""
                    strTable = "[Items]"
                    cmd.CommandText = "INSERT INTO " & strTable & _
                           " (Name,PID,CustomerID,UserID,SaleItemID,ItemID,ProductNo," & _
                           "Description,SaleInvNo,SaleInvOperator,Barcode," & _
                           "SaleInvDate,IsActive,IsService,IsStock,IsPrice,IsTax," & _
                           "StoreID,SalePriceOut,SaleQT,SaleVatPercent,SaleOuterPercent,SalePriceIn," & _
                           "UnitID,UOMFactor,PLUCode,FromStockID,ToStockID," & _
                           "SaleItemDiscount,SaleInvDiscount,StockID,UOMID," & _
                           "TransAcountID,Operator,WaktuMasuk,CompanyID) " & _
                           "VALUES (@Name,@PID,@CustomerID,@UserID,@SaleItemID,@ItemID,@ProductNo," & _
                           "@Description,@SaleInvNo,@SaleInvOperator,@Barcode," & _
                           "@SaleInvDate,@IsActive,@IsService,@IsStock,@IsPrice,@IsTax," & _
                           "@StoreID,@SalePriceOut,@SaleQT,@SaleVatPercent,@SaleOuterPercent,@SalePriceIn," & _
                           "@UnitID,@UOMFactor,@PLUCode,@FromStockID,@ToStockID," & _
                           "@SaleItemDiscount,@SaleInvDiscount,@StockID,@UOMID," & _
                           "@TransAcountID,@Operator,@WaktuMasuk," & m_CompanyID & _
                           ")" & vbNewLine & _
                           "SELECT CAST(SCOPE_IDENTITY() AS int) AS XX"

                Else
                    ' Only the row whose SatisID matches is changed; if none matches, no error is
                    ' raised and the read-back below returns an empty table.
                    cmd.CommandText = "UPDATE [Items] SET " & _
                         "Name = @Name, PID = @PID, CustomerID = @CustomerID, UserID = @UserID, " & _
                         "SaleItemID = @SaleItemID, ItemID = @ItemID, ProductNo = @ProductNo, " & _
                         "Description = @Description, SaleInvNo = @SaleInvNo, SaleInvOperator = @SaleInvOperator, Barcode = @Barcode, " & _
                         "SaleInvDate = @SaleInvDate, IsActive = @IsActive, IsService = @IsService, " & _
                         "IsStock = @IsStock, IsPrice = @IsPrice, IsTax = @IsTax, " & _
                         "StoreID = @StoreID, SalePriceOut = @SalePriceOut, SaleQT = @SaleQT, " & _
                         "SaleVatPercent = @SaleVatPercent, SaleOuterPercent = @SaleOuterPercent, SalePriceIn = @SalePriceIn, " & _
                         "UnitID = @UnitID, UOMFactor = @UOMFactor, PLUCode = @PLUCode, " & _
                         "FromStockID = @FromStockID, ToStockID = @ToStockID, " & _
                         "SaleItemDiscount = @SaleItemDiscount, SaleInvDiscount = @SaleInvDiscount, " & _
                         "StockID = @StockID, UOMID = @UOMID, " & _
                         "TransAcountID = @TransAcountID, Operator = @Operator, WaktuMasuk = @WaktuMasuk " & _
                         "WHERE SatisID = " & xSatisID
                End If

                Dim dt_exec = New DataTable
                ' On the insert path this runs both statements and captures the identity row; on
                ' the update path the table gets no rows and is not read.
                queryAdapter.Fill(dt_exec)

                ' The new identity replaces -1 so that the read-back below finds the freshly
                ' inserted row.
                If xSatisID = -1 Then xSatisID = CInt(dt_exec.Rows(0).Item("XX"))

                'Lihat Data apakah ada setelah di Inserted
                Dim dt_result = New DataTable
                ' The parameters from the write stay attached to the command, but this text does
                ' not use them.
                cmd.CommandText = "SELECT * FROM [Items] WHERE SatisID = " & xSatisID

                Dim fill_dt_result = queryAdapter.Fill(dt_result)

                ' Fill leaves an already open connection open, so it is closed here; the Using
                ' block still disposes it afterwards.
                conn.Close()
                Return dt_result
            End Using

        Catch ex As Exception
            ex.Source = "Provider Connection"
            ' Any error after the connection opened, such as a failed statement or a missing XX
            ' row, is logged with True, unlike the open failure above, which passes False.
            LogError(ex, True)

            Return False
        End Try
    End Function
End Module
End Namespace
