Imports System.Data.SqlClient
Namespace App.Data
Partial Module PageData
    ''' <summary>
    ''' Read once from the application settings when the module is first used; every connection
    ''' `SavePhoto` opens uses this value.
    ''' </summary>
    Public ConnectionString As String = My.Settings.ConnectionString
    ''' <summary>
    ''' `ErrorTitle`, `ErrorMessage` and `ErrorStyle` are filled only when the connection fails to
    ''' open, so a caller that sees `False` can show a message box. They are not cleared on success,
    ''' and the outer catch does not set them.
    ''' </summary>
    Public ErrorTitle As String
    Public ErrorMessage As String
    Public ErrorStyle As MsgBoxStyle
    ''' <summary>
    ''' Supplies every value `SavePhoto` writes (settings, logos, numeric values and flags), so it
    ''' must be assigned before the call. If it is Nothing, the resulting `NullReferenceException`
    ''' lands in the outer catch and the function returns `False`.
    ''' </summary>
    Public Permissions As PermissionSet

#Region "leitormemorias"
    ''' <summary>
    ''' Builds one command and runs it with `ExecuteNonQuery`: binary parameters first, then command
    ''' text that depends on `configfiscalconfigurado`, then three string parameters. Returns a
    ''' boxed `True` on success and `False` on any failure, so callers must test the value rather
    ''' than its type.
    ''' </summary>
    Public Function SavePhoto() As Object
        Try
            Using sqlcon As SqlConnection = New SqlConnection(ConnectionString)
                Dim comando As SqlCommand = New SqlCommand
                comando.Connection = sqlcon
                comando.CommandType = CommandType.Text
                Try
                    ' Opening is wrapped separately so a connection failure is reported through
                    ' `IsConnected` and the `Error*` fields instead of going to the generic outer
                    ' handler.
                    sqlcon.Open()
                Catch ex As Exception
                    ex.Source = LocalizedText.GetText(801011)
                    Call LogError(ex, False)
                    ActivationClass.IsConnected = False
                    ErrorTitle = "Erro servidor."
                    ErrorMessage = "Erro servidor."
                    ErrorStyle = MsgBoxStyle.Critical
                    ' Returning inside the `Using` block still disposes the connection.
                    Return False
                End Try
                ActivationClass.IsConnected = True
                ' Clearing first guarantees each named parameter is added exactly once, because
                ' every later `Item` lookup needs a unique name.
                comando.Parameters.Clear()
                comando.Parameters.Add(New SqlParameter("@configKey", SqlDbType.VarBinary))
                ' The five settings are joined with "|" into one string before `CriarChaveConfig`
                ' turns it into the bytes stored. A value that itself contains "|" would change
                ' where one field ends and the next begins in that joined string.
                comando.Parameters.Item("@configKey").Value = CriarChaveConfig(Permissions.Settings.Cpublicacod & "|" & Permissions.Settings.Cpublickey & "|" & Permissions.Settings.Cprivatecod & "|" & Permissions.Settings.Cprivatekey & "|" & Permissions.Settings.Cmarcacod)
                comando.Parameters.Add(New SqlParameter("@configLogo1", SqlDbType.VarBinary))
                ' Each logo becomes PNG bytes scaled to a height of 400 pixels with its aspect
                ' ratio kept. A missing logo, or one with zero height, is stored as NULL.
                If Not Permissions.Clogo1 Is Nothing Then
                    If (Permissions.Clogo1.Height > 0) Then
                        ' Width is the original width divided by the original height, times 400.
                        ' For example, an 800×200 logo gives `CInt(4 * 400)` = 1600, so it is
                        ' saved as 1600×400. The `Height > 0` check stops a zero divisor from
                        ' reaching `CInt`.
                        Using ajustar As Bitmap = New Bitmap(Permissions.Clogo1, New Size(CInt(Permissions.Clogo1.Width / Permissions.Clogo1.Height * 400), 400))
                        Using ms As New IO.MemoryStream
                        ajustar.Save(ms, Imaging.ImageFormat.Png)
                        comando.Parameters.Item("@configLogo1").Value = ms.ToArray()
                        End Using
                        End Using

                    Else
                        comando.Parameters.Item("@configLogo1").Value = DBNull.Value
                    End If
                Else
                    comando.Parameters.Item("@configLogo1").Value = DBNull.Value
                End If
                comando.Parameters.Add(New SqlParameter("@configLogo2", SqlDbType.VarBinary))
                If Not Permissions.Clogo2 Is Nothing Then
                    If (Permissions.Clogo2.Height > 0) Then
                        Using ajustar As Bitmap = New Bitmap(Permissions.Clogo2, New Size(CInt(Permissions.Clogo2.Width / Permissions.Clogo2.Height * 400), 400))
                        Using ms As New IO.MemoryStream
                        ajustar.Save(ms, Imaging.ImageFormat.Png)
                        comando.Parameters.Item("@configLogo2").Value = ms.ToArray()
                        End Using
                        End Using

                    Else
                        comando.Parameters.Item("@configLogo2").Value = DBNull.Value
                    End If
                Else
                    comando.Parameters.Item("@configLogo2").Value = DBNull.Value
                End If
                comando.Parameters.Add(New SqlParameter("@confignotafiscal", SqlDbType.VarBinary))
                ' Packs 24 fiscal flags into 3 bytes, eight per byte, with the first flag in each
                ' group weighted 128 (high bit) and the last weighted 1. The sum is negated before
                ' it becomes a `Byte`, so each negated sum must fall between 0 and 255 or the
                ' conversion throws and the outer catch returns `False`.
                Dim boolfiscal() As Byte = {
                    -(CInt(InvoiceTables.FiscalFlags.Flag01) * 128 + CInt(InvoiceTables.FiscalFlags.Flag02) * 64 + CInt(InvoiceTables.FiscalFlags.Flag03) * 32 + CInt(InvoiceTables.FiscalFlags.Flag04) * 16 +
                      CInt(InvoiceTables.FiscalFlags.Flag05) * 8 + CInt(InvoiceTables.FiscalFlags.Flag06) * 4 + CInt(InvoiceTables.FiscalFlags.Flag07) * 2 + CInt(InvoiceTables.FiscalFlags.Flag08)),
                    -(CInt(InvoiceTables.FiscalFlags.Flag09) * 128 + CInt(InvoiceTables.FiscalFlags.Flag10) * 64 + CInt(InvoiceTables.FiscalFlags.Flag11) * 32 + CInt(InvoiceTables.FiscalFlags.Flag12) * 16 +
                      CInt(InvoiceTables.FiscalFlags.Flag13) * 8 + CInt(InvoiceTables.FiscalFlags.Flag14) * 4 + CInt(InvoiceTables.FiscalFlags.Flag15) * 2 + CInt(InvoiceTables.FiscalFlags.Flag16)),
                    -(CInt(InvoiceTables.FiscalFlags.Flag17) * 128 + CInt(InvoiceTables.FiscalFlags.Flag18) * 64 + CInt(InvoiceTables.FiscalFlags.Flag19) * 32 + CInt(InvoiceTables.FiscalFlags.Flag20) * 16 +
                      CInt(InvoiceTables.FiscalFlags.Flag21) * 8 + CInt(InvoiceTables.FiscalFlags.Flag22) * 4 + CInt(InvoiceTables.FiscalFlags.Flag23) * 2 + CInt(InvoiceTables.FiscalFlags.Flag24))
                }
                comando.Parameters.Item("@confignotafiscal").Value = boolfiscal
                comando.Parameters.Add(New SqlParameter("@configcancelafiscal", SqlDbType.VarBinary))
                ' Same packing for 45 cancel flags in 6 bytes. The last byte holds only `Flag41`
                ' to `Flag45` at weights 128 down to 8, so its three lowest bits are always zero.
                Dim boolcancela() As Byte = {
                    -(CInt(InvoiceTables.CancelFlags.Flag01) * 128 + CInt(InvoiceTables.CancelFlags.Flag02) * 64 + CInt(InvoiceTables.CancelFlags.Flag03) * 32 + CInt(InvoiceTables.CancelFlags.Flag04) * 16 +
                      CInt(InvoiceTables.CancelFlags.Flag05) * 8 + CInt(InvoiceTables.CancelFlags.Flag06) * 4 + CInt(InvoiceTables.CancelFlags.Flag07) * 2 + CInt(InvoiceTables.CancelFlags.Flag08)),
                    -(CInt(InvoiceTables.CancelFlags.Flag09) * 128 + CInt(InvoiceTables.CancelFlags.Flag10) * 64 + CInt(InvoiceTables.CancelFlags.Flag11) * 32 + CInt(InvoiceTables.CancelFlags.Flag12) * 16 +
                      CInt(InvoiceTables.CancelFlags.Flag13) * 8 + CInt(InvoiceTables.CancelFlags.Flag14) * 4 + CInt(InvoiceTables.CancelFlags.Flag15) * 2 + CInt(InvoiceTables.CancelFlags.Flag16)),
                    -(CInt(InvoiceTables.CancelFlags.Flag17) * 128 + CInt(InvoiceTables.CancelFlags.Flag18) * 64 + CInt(InvoiceTables.CancelFlags.Flag19) * 32 + CInt(InvoiceTables.CancelFlags.Flag20) * 16 +
                      CInt(InvoiceTables.CancelFlags.Flag21) * 8 + CInt(InvoiceTables.CancelFlags.Flag22) * 4 + CInt(InvoiceTables.CancelFlags.Flag23) * 2 + CInt(InvoiceTables.CancelFlags.Flag24)),
                    -(CInt(InvoiceTables.CancelFlags.Flag25) * 128 + CInt(InvoiceTables.CancelFlags.Flag26) * 64 + CInt(InvoiceTables.CancelFlags.Flag27) * 32 + CInt(InvoiceTables.CancelFlags.Flag28) * 16 +
                      CInt(InvoiceTables.CancelFlags.Flag29) * 8 + CInt(InvoiceTables.CancelFlags.Flag30) * 4 + CInt(InvoiceTables.CancelFlags.Flag31) * 2 + CInt(InvoiceTables.CancelFlags.Flag32)),
                    -(CInt(InvoiceTables.CancelFlags.Flag33) * 128 + CInt(InvoiceTables.CancelFlags.Flag34) * 64 + CInt(InvoiceTables.CancelFlags.Flag35) * 32 + CInt(InvoiceTables.CancelFlags.Flag36) * 16 +
                      CInt(InvoiceTables.CancelFlags.Flag37) * 8 + CInt(InvoiceTables.CancelFlags.Flag38) * 4 + CInt(InvoiceTables.CancelFlags.Flag39) * 2 + CInt(InvoiceTables.CancelFlags.Flag40)),
                    -(CInt(InvoiceTables.CancelFlags.Flag41) * 128 + CInt(InvoiceTables.CancelFlags.Flag42) * 64 + CInt(InvoiceTables.CancelFlags.Flag43) * 32 + CInt(InvoiceTables.CancelFlags.Flag44) * 16 +
                      CInt(InvoiceTables.CancelFlags.Flag45) * 8)
                }
                comando.Parameters.Item("@configcancelafiscal").Value = boolcancela
                ' The parameter name comes from `LocalizedText`, and `Add` and `Item` use the same
                ' key. If the looked-up text differs from the placeholder in the command text, the
                ' command fails.
                comando.Parameters.Add(New SqlParameter(LocalizedText.GetText(801143), SqlDbType.VarBinary))
                ' Stores the bytes `BitConverter` produces for `Value11`'s type, in the machine's
                ' byte order. Whoever reads the value back must decode it with the same type and
                ' order.
                comando.Parameters.Item(LocalizedText.GetText(801143)).Value = BitConverter.GetBytes(Permissions.Value11)
                comando.Parameters.Add(New SqlParameter(LocalizedText.GetText(801168), SqlDbType.VarBinary))
                comando.Parameters.Item(LocalizedText.GetText(801168)).Value = BitConverter.GetBytes(Permissions.Value12)

                comando.CommandText = ""
                ' The configured branch writes all ten values. The other branch leaves out
                ' `Value2`, `Value6` and `Value9` and passes `Value4` through a text replacement
                ' first. Every value here is concatenated directly into the command text rather
                ' than bound as a parameter.
                If (Permissions.configfiscalconfigurado) Then
                    comando.CommandText = LocalizedText.GetText(801191) & Permissions.Value1 &
                                          LocalizedText.GetText(801250) & Permissions.Value2 &
                                          LocalizedText.GetText(801283) & Permissions.Value3 &
                                          LocalizedText.GetText(801308) & Permissions.Value4 &
                                          LocalizedText.GetText(801339) & Permissions.Value5 &
                                          LocalizedText.GetText(801370) & Permissions.Value6 &
                                          LocalizedText.GetText(801407) & Permissions.Value7 &
                                          LocalizedText.GetText(801454) & Permissions.Value8 &
                                          LocalizedText.GetText(801497) & Permissions.Value9 &
                                          LocalizedText.GetText(801544) & Permissions.Value10 &
                                          LocalizedText.GetText(3647)
                Else
                    comando.CommandText = LocalizedText.GetText(801191) & Permissions.Value1 &
                                          LocalizedText.GetText(801283) & Permissions.Value3 &
                                          LocalizedText.GetText(801308) & Permissions.Value4.ToString().Replace(LocalizedText.GetText(28595), LocalizedText.GetText(28592)) &
                                          LocalizedText.GetText(801339) & Permissions.Value5 &
                                          LocalizedText.GetText(801407) & Permissions.Value7 &
                                          LocalizedText.GetText(801454) & Permissions.Value8 &
                                          LocalizedText.GetText(801544) & Permissions.Value10 &
                                          LocalizedText.GetText(3647)
                End If
                ' Appends further assignments to the text built above, so the two pieces must join
                ' into a single valid statement. The min, max, line, column and sleep values are
                ' concatenated as text, while printer, type and excel are bound through
                ' parameters.
                comando.CommandText &= LocalizedText.GetText(801593) & Permissions.Settings.contfaconfigmin &
                       ",contfaconfigmax=" & Permissions.Settings.contfaconfigmax &
                       ",contfaimpressora=@contfaimpressora" &
                       ",contfatipo=@contfatipo" &
                       ",contfaexcel=@contfaexcel" &
                       ",contfalinhaimpressao=" & Permissions.contfalinhaimpressao &
                       ",contfacolunaimpressao=" & Permissions.contfacolunaimpressao &
                       ",contfatimeSleepimpressao=" & Permissions.contfatimeSleepimpressao &
                       ",contfatimeSleeppagina=" & Permissions.contfatimeSleeppagina
                ' A Nothing setting is sent as an empty string, so these three columns never
                ' receive NULL from this method.
                comando.Parameters.AddWithValue("@contfaimpressora", If(Permissions.Settings.contfaimpressora, String.Empty))
                comando.Parameters.AddWithValue("@contfatipo", If(Permissions.Settings.contfatipo, String.Empty))
                comando.Parameters.AddWithValue("@contfaexcel", If(Permissions.Settings.contfaexcel, String.Empty))
                ' Runs the whole statement once. The affected-row count is ignored, so a statement
                ' that matches no rows still returns `True`.
                comando.ExecuteNonQuery()
                sqlcon.Close()
            End Using
            Return True
        Catch ex As Exception
            ' Any failure after opening, including the packing overflow or an exception from the
            ' command, is logged with the second argument `True`. The method then returns `False`
            ' without setting the `Error*` fields.
            ex.Source = LocalizedText.GetText(802144)
            Call LogError(ex, True)
            Return False
        End Try
    End Function
#End Region
End Module
End Namespace
