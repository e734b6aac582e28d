' Writes identification data for an existing users_ident row, matched by card data and id, through
' three variants of one UPDATE. Each method opens its own connection. If opening fails, it records
' the outcome in the shared DatabaseConnected flag and the DbFailureTitle, DbFailureMessage and
' DbFailureStyle fields, then returns False without throwing. Otherwise it marks the database as
' connected, binds every value as a parameter, encodes each image to PNG bytes or DBNull, and runs
' the statement. Any later exception is logged and turns into False.
Imports System.Data.SqlClient
Imports System.IO

Namespace A
    Partial Module PosDatabase
        Public c84d22eb647bbe605e4c7512df19a7fe7 As String

        ''' <summary>
        ''' Sets signature and is_house on the row whose card_data matches cardData and whose id
        ''' equals id. userId is bound as a parameter, but the SQL text does not reference it. The
        ''' function has no declared return type, so True and False come back boxed as Object.
        ''' </summary>
        Public Function SaveUserIdentSignature(cardData As String, signature As System.Drawing.Image, userId As Integer, isHouse As Boolean, id As ULong)
            Try
                Using conn As New System.Data.SqlClient.SqlConnection(BaseConnectionString)
                    Dim cmd As New SqlCommand
                    cmd.Connection = conn
                    cmd.CommandType = CommandType.Text

                    ' Opening is wrapped separately so a connection failure can fill the shared
                    ' failure fields. These fields carry the German error text, title and critical
                    ' style, and no message box is shown here. The error is logged with False as
                    ' the second argument, while the outer handler passes True.
                    Try
                        conn.Open()
                    Catch ex As Exception
                        ex.Source = "Modul.SaveTaxCollectDataSettings"
                        WriteErrorLog(ex, False)
                        ' The module-wide connection flag is set to False here and reset to True
                        ' after a successful open. Its value therefore reflects the latest attempt
                        ' by any of these methods.
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = "Fehler"
                        DbFailureMessage = "Konnte Einstellungen nicht speichern.Tritt der Fehler erneut auf,wenden " &
                                                "Sie sich bitte an den Support !"
                        DbFailureStyle = MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical
                        Return False
                    End Try

                    SaleInvoices.DatabaseConnected = True

                    cmd.Parameters.Clear()
                    Dim ParameterLogoText As SqlParameter = cmd.Parameters.Add("@signature", SqlDbType.VarBinary)
                    ' With an image, the code draws it into a new Bitmap of the same width and
                    ' height and saves that as PNG. The stored bytes are PNG whatever the source
                    ' format. With Nothing, the column is set to NULL, so passing no signature
                    ' clears any stored one.
                    If signature IsNot Nothing Then
                        Dim bm As New System.Drawing.Bitmap(signature, signature.Width, signature.Height)
                        Dim ms As New MemoryStream
                        bm.Save(ms, Imaging.ImageFormat.Png)

                        cmd.Parameters("@signature").Value = ms.ToArray
                    Else
                        cmd.Parameters("@signature").Value = DBNull.Value
                    End If

                    Dim ParameterIsHouse As SqlParameter = cmd.Parameters.Add("@is_house", SqlDbType.Bit)
                    cmd.Parameters("@is_house").Value = isHouse

                    Dim ParameterID As SqlParameter = cmd.Parameters.Add("@id", SqlDbType.Char)
                    cmd.Parameters("@id").Value = id

                    Dim ParameterUserID As SqlParameter = cmd.Parameters.Add("@user_id", SqlDbType.Char)
                    cmd.Parameters("@user_id").Value = userId

                    Dim ParameterCardData As SqlParameter = cmd.Parameters.Add("@card_data", SqlDbType.NVarChar)
                    ' Nothing becomes an empty string, so the parameter is never null. The value
                    ' is used as a LIKE pattern, so any % or _ characters in the card data act as
                    ' SQL Server wildcards instead of literal characters.
                    cmd.Parameters("@card_data").Value = If(cardData, "")

                    ' Only rows meeting both conditions change. If cardData matches but id
                    ' differs, nothing is updated.
                    cmd.CommandText = "UPDATE [users_ident] set signature=@signature,is_house=@is_house where card_data LIKE @card_data and id=@id"

                    ' The affected-row count is not inspected. True below means the statement ran
                    ' without error, not that a row was actually changed.
                    cmd.ExecuteNonQuery()

                    conn.Close()
                End Using

                Return True
            Catch ex As Exception
                ex.Source = "Modul.SaveTaxCollectDataSettings"
                WriteErrorLog(ex, True)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Performs the same update as SaveUserIdentSignature and also stores the watch reader,
        ''' code reader and printer ids in the same row in one statement. All five columns change
        ''' together or not at all.
        ''' </summary>
        Public Function SaveUserIdentSignatureAndReaders(cardData As String, signature As System.Drawing.Image, watchReaderId As Integer, codeReaderId As Integer, printerId As Integer, isHouse As Boolean, id As ULong)
            Try
                Using conn As New System.Data.SqlClient.SqlConnection(BaseConnectionString)
                    Dim cmd As New SqlCommand
                    cmd.Connection = conn
                    cmd.CommandType = CommandType.Text

                    Try
                        conn.Open()
                    Catch ex As Exception
                        ex.Source = "Modul.SaveTaxCollectDataSettings"
                        WriteErrorLog(ex, False)
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = "Fehler"
                        DbFailureMessage = "Konnte Einstellungen nicht speichern.Tritt der Fehler erneut auf,wenden " &
                                                "Sie sich bitte an den Support !"
                        DbFailureStyle = MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical
                        Return False
                    End Try

                    SaleInvoices.DatabaseConnected = True

                    cmd.Parameters.Clear()
                    Dim ParameterLogoText As SqlParameter = cmd.Parameters.Add("@signature", SqlDbType.VarBinary)
                    If signature IsNot Nothing Then
                        Dim bm As New System.Drawing.Bitmap(signature, signature.Width, signature.Height)
                        Dim ms As New MemoryStream
                        bm.Save(ms, Imaging.ImageFormat.Png)

                        cmd.Parameters("@signature").Value = ms.ToArray
                    Else
                        cmd.Parameters("@signature").Value = DBNull.Value
                    End If

                    Dim ParameterIsHouse As SqlParameter = cmd.Parameters.Add("@is_house", SqlDbType.Bit)
                    cmd.Parameters("@is_house").Value = isHouse

                    Dim ParameterID As SqlParameter = cmd.Parameters.Add("@id", SqlDbType.Char)
                    cmd.Parameters("@id").Value = id

                    ' The three device ids are passed straight through as integers. A caller that
                    ' wants to keep an existing device id must supply its current value, because
                    ' each of these columns is always overwritten.
                    Dim ParameterWatchReaderID As SqlParameter = cmd.Parameters.Add("@watch_reader_id", SqlDbType.Char)
                    cmd.Parameters("@watch_reader_id").Value = watchReaderId

                    Dim ParameterCodeReaderID As SqlParameter = cmd.Parameters.Add("@code_reader_id", SqlDbType.Char)
                    cmd.Parameters("@code_reader_id").Value = codeReaderId

                    Dim ParameterPrinterID As SqlParameter = cmd.Parameters.Add("@printer_id", SqlDbType.Char)
                    cmd.Parameters("@printer_id").Value = printerId

                    Dim ParameterCardData As SqlParameter = cmd.Parameters.Add("@card_data", SqlDbType.NVarChar)
                    cmd.Parameters("@card_data").Value = If(cardData, "")

                    cmd.CommandText = "UPDATE [users_ident] set signature=@signature,is_house=@is_house,watch_reader_id=@watch_reader_id,code_reader_id=@code_reader_id,printer_id=@printer_id where card_data LIKE @card_data and id=@id"

                    ' r receives the number of affected rows, but nothing reads it. The function
                    ' returns True even when r is 0.
                    Dim r As Integer = cmd.ExecuteNonQuery()

                    conn.Close()
                End Using

                Return True
            Catch ex As Exception
                ex.Source = "Modul.SaveTaxCollectDataSettings"
                WriteErrorLog(ex, True)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Performs the same update as SaveUserIdentSignature and also stores a second image in
        ''' torebox_image. Device ids are left untouched.
        ''' </summary>
        Public Function SaveUserIdentSignatureAndBox(cardData As String, signature As System.Drawing.Image, isHouse As Boolean, id As ULong, toreboxImage As System.Drawing.Image)
            Try
                Using conn As New System.Data.SqlClient.SqlConnection(BaseConnectionString)
                    Dim cmd As New SqlCommand
                    cmd.Connection = conn
                    cmd.CommandType = CommandType.Text

                    Try
                        conn.Open()
                    Catch ex As Exception
                        ex.Source = "Modul.SaveTaxCollectDataSettings"
                        WriteErrorLog(ex, False)
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = "Fehler"
                        DbFailureMessage = "Konnte Einstellungen nicht speichern.Tritt der Fehler erneut auf,wenden " &
                                                "Sie sich bitte an den Support !"
                        DbFailureStyle = MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical
                        Return False
                    End Try

                    SaleInvoices.DatabaseConnected = True

                    cmd.Parameters.Clear()
                    Dim ParameterSignature As SqlParameter = cmd.Parameters.Add("@signature", SqlDbType.VarBinary)
                    If signature IsNot Nothing Then
                        Dim bm As New System.Drawing.Bitmap(signature, signature.Width, signature.Height)
                        Dim ms As New MemoryStream
                        bm.Save(ms, Imaging.ImageFormat.Png)

                        cmd.Parameters("@signature").Value = ms.ToArray
                    Else
                        cmd.Parameters("@signature").Value = DBNull.Value
                    End If

                    ' The second image is encoded independently of the first, using the same
                    ' Bitmap-to-PNG steps. For example, with a signature and toreboxImage =
                    ' Nothing, the signature bytes are written and torebox_image becomes NULL.
                    Dim ParameterToreboxImage As SqlParameter = cmd.Parameters.Add("@torebox_image", SqlDbType.VarBinary)
                    If toreboxImage IsNot Nothing Then
                        Dim bm As New System.Drawing.Bitmap(toreboxImage, toreboxImage.Width, toreboxImage.Height)
                        Dim ms As New MemoryStream
                        bm.Save(ms, Imaging.ImageFormat.Png)

                        cmd.Parameters("@torebox_image").Value = ms.ToArray
                    Else
                        cmd.Parameters("@torebox_image").Value = DBNull.Value
                    End If

                    Dim ParameterIsHouse As SqlParameter = cmd.Parameters.Add("@is_house", SqlDbType.Bit)
                    cmd.Parameters("@is_house").Value = isHouse

                    Dim ParameterID As SqlParameter = cmd.Parameters.Add("@id", SqlDbType.Char)
                    cmd.Parameters("@id").Value = id

                    Dim ParameterCardData As SqlParameter = cmd.Parameters.Add("@card_data", SqlDbType.NVarChar)
                    cmd.Parameters("@card_data").Value = If(cardData, "")

                    ' Both image columns are always assigned. Calling with one image as Nothing
                    ' therefore erases whatever that column held before.
                    cmd.CommandText = "UPDATE [users_ident] set signature=@signature,is_house=@is_house, torebox_image=@torebox_image where card_data LIKE @card_data and id=@id"

                    Dim r As Integer = cmd.ExecuteNonQuery()

                    conn.Close()
                End Using

                ' True is reached only when the open, both encodings and the UPDATE all completed
                ' without an exception.
                Return True
            Catch ex As Exception
                ex.Source = "Modul.SaveTaxCollectDataSettings"
                WriteErrorLog(ex, True)
                Return False
            End Try

        End Function

    End Module
End Namespace
