' Voids an invoice by sending its header and line details to a SQL Server stored procedure, and
' returns the rows that the procedure produces. AnularFactura turns the invoice lines into seven
' parallel delimited strings, one for each field, and computes two totals. It then opens a
' connection built from the module-wide connection string, binds the header fields and those
' strings as parameters, and fills a DataTable. A failed connection sets the shared error fields
' and the connection flag before returning Nothing. Any other exception is logged and also yields
' Nothing.
Imports System.Data.SqlClient

Namespace A
Partial Module ModuleMain
    ''' <summary>
    ''' Read from the application settings when the module is initialised. Every connection opened
    ''' here appends an extra string-table suffix to it.
    ''' </summary>
    Public DBConnstr_global As String = My.Settings.ConnectionString
    ''' <summary>
    ''' Set here only when the connection cannot be opened, together with LastSQLErrorDetails and
    ''' MsgBoxstyle_global. Other failures leave all three unchanged.
    ''' </summary>
    Public LastSQLErrorMessage As String
    Public LastSQLErrorDetails As String
    Public MsgBoxstyle_global As MsgBoxStyle
    ''' <summary>
    ''' Returns the procedure's first result set, or Nothing on any failure. facturas.Detalles and
    ''' facturas.Vendedor must be non-null; otherwise the exception reaches the outer Catch and
    ''' Nothing is returned.
    ''' </summary>
    Public Function AnularFactura(facturas As ModuloVentas.FacturaAnulacion) As DataTable
        Try
            ' All seven lists start with the same opening string and get the same closing string
            ' after the loop. With no detail lines, each list is just those two strings and both
            ' totals stay 0.
            Dim _CommaDelimitedListCompleted As String = StringTable.GetString(161194)
            Dim _CommaDelimitedList As String = StringTable.GetString(161194)
            Dim _CommaDelimitedListNotaCreditoID As String = StringTable.GetString(161194)
            Dim _CommaDelimitedListMotivo As String = StringTable.GetString(161194)
            Dim _CommaDelimitedListVrTotal As String = StringTable.GetString(161194)
            Dim _CommaDelimitedListDesctoLinea1 As String = StringTable.GetString(161194)
            Dim _CommaDelimitedListDesctoLinea2 As String = StringTable.GetString(161194)
            Dim ii As Integer = 0
            Dim _UNIDADESTotal As Long = 0
            Dim _UNIDADESTotal_real As Long = 0
            ' Lines are visited in collection order, and each line appends to every list, so the
            ' n-th entry of each list describes the same invoice line and the entries can be
            ' matched by position.
            For Each fil As DetalleFactura In facturas.Detalles
                ' The separator goes before every item except the first, so three lines produce
                ' three entries and two separators in each list.
                If ii <> 0 Then
                    _CommaDelimitedList = _CommaDelimitedList & StringTable.GetString(3485)
                    _CommaDelimitedListCompleted = _CommaDelimitedListCompleted & StringTable.GetString(3485)
                    _CommaDelimitedListNotaCreditoID = _CommaDelimitedListNotaCreditoID & StringTable.GetString(3485)
                    _CommaDelimitedListMotivo = _CommaDelimitedListMotivo & StringTable.GetString(3485)
                    _CommaDelimitedListVrTotal = _CommaDelimitedListVrTotal & StringTable.GetString(3485)
                    _CommaDelimitedListDesctoLinea1 = _CommaDelimitedListDesctoLinea1 & StringTable.GetString(3485)
                    _CommaDelimitedListDesctoLinea2 = _CommaDelimitedListDesctoLinea2 & StringTable.GetString(3485)
                End If
                ' Contents of the lists: product ID here, quantity in ..Completed, unit price in
                ' ..NotaCreditoID, VAT percent in ..Motivo, discount percent in ..VrTotal, barcode
                ' in ..DesctoLinea1 and observation in ..DesctoLinea2.
                _CommaDelimitedList = _CommaDelimitedList & fil.ProductoID
                _CommaDelimitedListCompleted = _CommaDelimitedListCompleted & fil.Cantidad
                _CommaDelimitedListNotaCreditoID = _CommaDelimitedListNotaCreditoID & fil.ValorUnitario
                _CommaDelimitedListMotivo = _CommaDelimitedListMotivo & fil.PorcentajeIva
                _CommaDelimitedListVrTotal = _CommaDelimitedListVrTotal & fil.PorcentajeDescuento
                _CommaDelimitedListDesctoLinea1 = _CommaDelimitedListDesctoLinea1 & fil.CodigoBarras
                ' Any separator inside the free-text observation is replaced by a space, so it
                ' cannot split the line into extra entries and shift the positions.
                _CommaDelimitedListDesctoLinea2 = _CommaDelimitedListDesctoLinea2 & Replace(fil.Observacion, StringTable.GetString(3485), " ")
                ' VAT amount of the line after discount. In VB, / always divides in floating
                ' point, so whole-number percentages still give fractions: price 1000, quantity 2,
                ' discount 10 and VAT 19 give 1000*2*0.9*0.19 = 342.
                _UNIDADESTotal_real = _UNIDADESTotal_real + (fil.ValorUnitario * fil.Cantidad * (1 - (fil.PorcentajeDescuento / 100)) * (fil.PorcentajeIva / 100))
                ' Line total after discount, including VAT. The same line gives 1000*2*0.9*1.19 =
                ' 2142.
                _UNIDADESTotal = _UNIDADESTotal + (fil.ValorUnitario * fil.Cantidad * (1 - (fil.PorcentajeDescuento / 100)) * (1 + (fil.PorcentajeIva / 100)))
                ii = ii + 1
            Next
            _CommaDelimitedListCompleted = _CommaDelimitedListCompleted & StringTable.GetString(161191)
            _CommaDelimitedList = _CommaDelimitedList & StringTable.GetString(161191)
            _CommaDelimitedListNotaCreditoID = _CommaDelimitedListNotaCreditoID & StringTable.GetString(161191)
            _CommaDelimitedListMotivo = _CommaDelimitedListMotivo & StringTable.GetString(161191)
            _CommaDelimitedListVrTotal = _CommaDelimitedListVrTotal & StringTable.GetString(161191)
            _CommaDelimitedListDesctoLinea1 = _CommaDelimitedListDesctoLinea1 & StringTable.GetString(161191)
            _CommaDelimitedListDesctoLinea2 = _CommaDelimitedListDesctoLinea2 & StringTable.GetString(161191)
            Dim _row As DataTable = New DataTable
            ' The Using block disposes the connection on every exit, including the early Return
            ' Nothing after a failed Open.
            Using sqlConnection1 = New SqlClient.SqlConnection(DBConnstr_global & StringTable.GetString(776990))
                Dim cmd As New SqlCommand
                cmd.Connection = sqlConnection1
                ' The procedure may run for up to 60 seconds before the command times out.
                cmd.CommandTimeout = 60
                ' The adapter wraps cmd, so Fill runs the parameters and CommandText that are set
                ' on cmd later.
                Dim dataadapter As New SqlClient.SqlDataAdapter(cmd)
                ' Only a failure to open is handled here. It marks the activation state as
                ' disconnected, stores the message, details and box style in the module fields,
                ' and returns Nothing without running the procedure.
                Try
                    sqlConnection1.Open()
                Catch ex As Exception
                    ex.Source = StringTable.GetString(777740)
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    LastSQLErrorMessage = StringTable.GetString(3478)
                    LastSQLErrorDetails = StringTable.GetString(776151)
                    MsgBoxstyle_global = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                cmd.Parameters.Add(StringTable.GetString(777781), SqlDbType.UniqueIdentifier)
                cmd.Parameters(StringTable.GetString(777781)).Value = facturas.FacturaGUID
                Dim nfac As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777818), SqlDbType.BigInt)
                cmd.Parameters(StringTable.GetString(777818)).Value = facturas.NumeroFactura
                Dim empre As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777057), SqlDbType.BigInt)
                cmd.Parameters(StringTable.GetString(777057)).Value = facturas.EmpresaID
                Dim codclie As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777863), SqlDbType.BigInt)
                ' A client code of 0 is sent as SQL NULL. The same zero-to-NULL rule applies to
                ' NumeroResolucion and MotivoID below.
                cmd.Parameters(StringTable.GetString(777863)).Value = If(facturas.CodigoCliente = 0D, DBNull.Value, facturas.CodigoCliente)
                Dim tipoFAC As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777916), SqlDbType.VarChar)
                ' A TipoFactura equal to the string-table value is sent as NULL; any other value
                ' is passed through.
                cmd.Parameters(StringTable.GetString(777916)).Value = If(facturas.TipoFactura <> StringTable.GetString(9781), facturas.TipoFactura, DBNull.Value)
                cmd.Parameters.Add(StringTable.GetString(777086), SqlDbType.Int)
                cmd.Parameters(StringTable.GetString(777086)).Value = IIf(facturas.NumeroResolucion = 0, DBNull.Value, facturas.NumeroResolucion)
                Dim textobs As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777117), SqlDbType.VarChar)
                cmd.Parameters(StringTable.GetString(777117)).Value = _CommaDelimitedListCompleted
                Dim _textcodbarras As SqlParameter = cmd.Parameters.Add(StringTable.GetString(776902), SqlDbType.VarChar)
                cmd.Parameters(StringTable.GetString(776902)).Value = _CommaDelimitedList
                cmd.Parameters.Add(StringTable.GetString(777132), SqlDbType.VarChar)
                cmd.Parameters(StringTable.GetString(777132)).Value = _CommaDelimitedListNotaCreditoID
                Dim _textcodbarras_Motivo As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777145), SqlDbType.VarChar)
                cmd.Parameters(StringTable.GetString(777145)).Value = IIf(_CommaDelimitedListVrTotal = "", DBNull.Value, _CommaDelimitedListVrTotal)
                Dim ComentMotivo As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777456), SqlDbType.VarChar)
                cmd.Parameters(StringTable.GetString(777456)).Value = IIf(_CommaDelimitedListMotivo Is Nothing, DBNull.Value, _CommaDelimitedListMotivo)
                Dim _cantidadTotal As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777975), SqlDbType.BigInt)
                ' The total including VAT goes to this BigInt parameter, and the VAT-only total
                ' goes to the next one.
                cmd.Parameters(StringTable.GetString(777975)).Value = _UNIDADESTotal
                Dim _pesoTotal As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777990), SqlDbType.BigInt)
                cmd.Parameters(StringTable.GetString(777990)).Value = _UNIDADESTotal_real
                Dim AnulaInventario As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777229), SqlDbType.Bit)
                cmd.Parameters(StringTable.GetString(777229)).Value = facturas.AnulaInventario
                Dim solicitudAnularInventario As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777246), SqlDbType.Bit)
                cmd.Parameters(StringTable.GetString(777246)).Value = facturas.SolicitudAnularInventario
                Dim AnulaCotizacion As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777206), SqlDbType.Bit)
                cmd.Parameters(StringTable.GetString(777206)).Value = facturas.AnulaCotizacion
                Dim _barsPausadoUsuarioID As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777330), SqlDbType.BigInt)
                cmd.Parameters(StringTable.GetString(777330)).Value = facturas.UsuarioID
                Dim _barsPausadoVendedor_ As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777276), SqlDbType.Int)
                cmd.Parameters(StringTable.GetString(777276)).Value = facturas.Vendedor.VendedorID
                cmd.Parameters.Add(StringTable.GetString(777380), SqlDbType.Int)
                cmd.Parameters(StringTable.GetString(777380)).Value = facturas.TipoPrecio
                cmd.Parameters.Add(StringTable.GetString(777525), SqlDbType.NVarChar)
                ' A missing list of involved sellers becomes NULL; an empty string is passed as it
                ' is.
                cmd.Parameters(StringTable.GetString(777525)).Value = IIf(facturas.VendedoresIDInvolucrados Is Nothing, DBNull.Value, facturas.VendedoresIDInvolucrados)
                Dim _barsPausadoVendedoresIDInvolucrados_ As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777550), SqlDbType.NVarChar)
                cmd.Parameters(StringTable.GetString(777550)).Value = IIf(_CommaDelimitedListDesctoLinea1 Is Nothing, DBNull.Value, _CommaDelimitedListDesctoLinea1)
                cmd.Parameters.Add(StringTable.GetString(778001), SqlDbType.VarChar)
                cmd.Parameters(StringTable.GetString(778001)).Value = IIf(_CommaDelimitedListDesctoLinea2 Is Nothing, DBNull.Value, _CommaDelimitedListDesctoLinea2)
                Dim porceteDescLocal As SqlParameter = cmd.Parameters.Add(StringTable.GetString(778030), SqlDbType.Int)
                cmd.Parameters(StringTable.GetString(778030)).Value = facturas.PorcentajeDescuentoLocal
                Dim _vrTotal_ As SqlParameter = cmd.Parameters.Add(StringTable.GetString(778071), SqlDbType.Int)
                cmd.Parameters(StringTable.GetString(778071)).Value = If(facturas.MotivoID = 0, DBNull.Value, facturas.MotivoID)

                cmd.Parameters.Add(StringTable.GetString(778090), SqlDbType.NVarChar)
                ' The extra barcode is sent only when it has at least 5 characters; a null or
                ' shorter value becomes NULL.
                cmd.Parameters(StringTable.GetString(778090)).Value = IIf(facturas.CodeBarritra Is Nothing OrElse facturas.CodeBarritra.Length < 5, DBNull.Value, facturas.CodeBarritra)

                Dim _textcodbarra As SqlParameter = cmd.Parameters.Add(StringTable.GetString(777681), SqlDbType.NVarChar)
                ' The seller's Resol value is passed when present, otherwise NULL.
                cmd.Parameters(StringTable.GetString(777681)).Value = IIf(facturas.Vendedor.Resol Is Nothing, DBNull.Value, facturas.Vendedor.Resol)

                ' The procedure name is set last. The same string-table entry labels errors in the
                ' outer Catch.
                cmd.CommandText = StringTable.GetString(778125)
                ' Because the connection is already open, Fill runs on it and leaves it open.
                ' Close below ends it before Using disposes it.
                dataadapter.Fill(_row)
                sqlConnection1.Close()
            End Using
            Return _row
        Catch ex As Exception
            ex.Source = StringTable.GetString(778125)
            LogError(ex, True)
            Return Nothing
        End Try
    End Function
End Module
End Namespace
