' Reads one result set of station settings from SQL Server and copies its columns into the shared
' CurrentStation, SaleInvoices.ReceiptOptions and SaleInvoices.InvoiceOptions objects. Column
' values are decoded as plain values, images, comma- or tab-separated text, bit flags packed into
' bytes, and 8-byte unsigned integers. The connection is closed before the rows are processed. Two
' optional GUID columns each start a further ExecuteQuery lookup that fills a CallerCustomer, and
' one column picks an image file shown in a picture box. Each row ends with flag-gated checks that
' can return False with a DbFailureMessage; any other exception is logged and also gives False.
Imports A.cf1ff5f75d3bb4ef4ab0f938ffc9fa9e8
Imports A.cfb017077c2fe4628afc63b5a6b273702
Imports A.cb87fd8957dac4597b57043d043ee364b
Imports System.Data.SqlClient
Imports System.IO
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports My.Resources
Imports System.Security.Cryptography
Imports RenreNoV2.SergeUtils
Imports System.Text
Imports OnBarcode.Barcode
Imports A.cb3fa0b69a4e944df88a1865bcacf768e
Imports System.Drawing.Imaging
Imports A.c62e38ee44b944a35a0be93ad5ef5badf
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Reflection
Imports A.SaleInvoices
Imports Newtonsoft
Imports Microsoft.VisualBasic.CompilerServices


Namespace A
Partial Module PosDatabase

    ''' <summary>
    ''' This loads one row set, chosen by the integer argument, into the shared fields of
    ''' CurrentStation, SaleInvoices and a PictureBox. It
    ''' returns True only when every row is read without an exception and passes all the checks at
    ''' the end of the loop. On the early False returns, DbFailureMessage holds the
    ''' message.
    ''' </summary>
    Public Function LoadStationSettings(connectTimeout As Integer) As Boolean
        ' Everything below runs inside this Try: the casts, image decoding, file access and extra
        ' lookups. An exception not handled by the inner Try around Open goes to the Catch at the
        ' end, which logs it and returns False. Nothing is rolled back. Fields assigned before the
        ' exception keep their new values, so a False result can leave CurrentStation, the option
        ' objects and the picture box partly updated.
        Try
            ' Declared outside the Using block so the filled rows are still readable after the
            ' connection is disposed at End Using.
            Dim dataTable As DataTable = New DataTable
            ' The connection string joins three parts with &: the shared BaseConnectionString, a
            ' fixed fragment from the string table, and the decimal text of connectTimeout. For
            ' example, 15 appends the characters 15. The integer does not choose the query or a
            ' row set, because the command text below is fixed. Using disposes the connection on
            ' every exit, including the early Return False in the Open handler.
            Using connection As New SqlConnection(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776226) & connectTimeout)
                Dim command As New SqlCommand
                command.Connection = connection
                ' CommandType.Text sends the string fetched below as a plain SQL batch with no
                ' parameters. The command text itself is assigned only after the connection has
                ' opened.
                command.CommandType = CommandType.Text
                ' The adapter keeps a reference to this command as its select command. Setting
                ' CommandText later therefore still decides what Fill runs.
                Dim adapter As New SqlDataAdapter(command)
                ' A failed Open is handled here instead of in the outer Catch. It logs with False,
                ' clears DatabaseConnected, fills both message fields and the box
                ' style, and returns False without rethrowing.
                Try
                    connection.Open()
                Catch ex As Exception
                    ' Source is replaced with a fixed lookup string before the exception is passed
                    ' to WriteErrorLog. WriteErrorLog gets False on this path and True on the
                    ' outer handler's path.
                    ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780722)
                    WriteErrorLog(ex, False)
                    SaleInvoices.DatabaseConnected = False
                    DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                    DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                    ' MsgBoxRtlReading adds right-to-left text.
                    DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return False
                End Try
                ' Set only after Open succeeds and before the query runs. If Fill or any later
                ' step throws, the method returns False through the outer Catch while
                ' DatabaseConnected stays True.
                SaleInvoices.DatabaseConnected = True
                ' The settings query comes from the string table. The columns it returns decide
                ' which of the optional Contains-guarded branches below run.
                command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780743)
                dataTable = New DataTable
                ' Fill runs on the connection that is already open. SqlDataAdapter leaves a
                ' connection in the state it found it, so the connection is still open afterwards
                ' and is closed explicitly just below.
                Dim filledRows As Integer = adapter.Fill(dataTable)
                ' The connection is closed before the rows are processed. Everything below works
                ' only on the filled DataTable. The separate lookups further down open their own
                ' access through RunSqlText.
                connection.Close()
            End Using
            ' An empty result counts as a failure and sets only DbFailureMessage. DbFailureTitle
            ' and DbFailureStyle are not touched on this path, so they keep whatever an earlier
            ' call left in them.
            If dataTable.Rows.Count = 0 Then
                DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780784)
                Return False
            End If
            ' Every row writes into the same shared objects. With several rows, a later row
            ' overwrites each field for which it has a non-null value, and a null leaves the
            ' earlier row's value in place. The checks at the end of the body run for each row, so
            ' a later row can still return False after an earlier row passed.
            For Each row As DataRow In dataTable.Rows
                ' Some columns are read without a Contains check, and these must be present in the
                ' result: indexing a missing column by name throws, and the outer Catch turns that
                ' into False. Columns wrapped in Contains are optional. If the result lacks one,
                ' its assignment is skipped and the field keeps its previous value.
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(215961)) IsNot DBNull.Value Then
                    ' CType on the boxed column value uses Visual Basic's Object conversion. A
                    ' value that cannot convert to the target type throws and ends the method
                    ' through the outer Catch.
                    CurrentStation.Name = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(215961)), String)
                End If
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780833)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780833)) IsNot DBNull.Value Then
                        CurrentStation.ShopPrintName = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780833)), String)
                    End If
                End If
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(637537)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(637537)) IsNot DBNull.Value Then
                        ' The database number is converted to Decimal. A null is skipped, so
                        ' VatPercent keeps its previous value rather than becoming zero.
                        CurrentStation.VatPercent = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(637537)), Decimal)
                    End If
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780858)) IsNot DBNull.Value Then
                    CurrentStation.ce3052e682f906dc090b7af1ec11f251f = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780858)), Integer)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780877)) IsNot DBNull.Value Then
                    CurrentStation.DefaultFooterText = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780877)), String)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780900)) IsNot DBNull.Value Then
                    CurrentStation.c61346be69d084295f0338688ef71b4a8 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780900)), String)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780937)) IsNot DBNull.Value Then
                    CurrentStation.c38e6fe282f9a1c75cea2ca28fa021af9 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780937)), String)
                End If
                ' Three optional text columns follow. Result sets from a schema without them still
                ' load, and these fields keep their current values.
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780970)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780970)) IsNot DBNull.Value Then
                        CurrentStation.cadc451f04a842fc807241fd1bd17ad15 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780970)), String)
                    End If
                End If
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781009)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781009)) IsNot DBNull.Value Then
                        CurrentStation.c6960afc00413cc69033939069f7ec5a4 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781009)), String)
                    End If
                End If
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781048)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781048)) IsNot DBNull.Value Then
                        CurrentStation.DefaultCustomerName = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781048)), String)
                    End If
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(641691)) IsNot DBNull.Value Then
                    ' Converting to Int16 is a checked narrowing. A stored value outside -32768 to
                    ' 32767 throws OverflowException, which the outer handler catches, and the
                    ' method returns False.
                    CurrentStation.DefaultDiscountPercent = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(641691)), Int16)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781077)) IsNot DBNull.Value Then
                    CurrentStation.c6de1ab19cd1195e25c48deea021e4f25 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781077)), Int16)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781104)) IsNot DBNull.Value Then
                    CurrentStation.c8fd59693ccb1da33e5aa518bd83fa2ea = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781104)), Integer)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781123)) IsNot DBNull.Value Then
                    ' Each image column holds encoded image bytes. Image.FromStream decodes them
                    ' and keeps reading from the MemoryStream for the life of the image, so the
                    ' stream is left open. Bytes that are not a recognised image format raise
                    ' ArgumentException, and the method ends with False.
                    Dim imageBytes1 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781123)), Byte())
                    Dim imageStream1 As New MemoryStream(imageBytes1)
                    CurrentStation.LogoImage = Image.FromStream(imageStream1)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781142)) IsNot DBNull.Value Then
                    Dim imageBytes2 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781142)), Byte())
                    Dim imageStream2 As New MemoryStream(imageBytes2)
                    CurrentStation.ccc9e03bde0e88f62aa3c57be039a8ed7 = Image.FromStream(imageStream2)
                End If
                ' Seven image columns use this same pattern, each with its own stream. A null
                ' column keeps the image already assigned, which may come from an earlier row or
                ' an earlier call.
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781163)) IsNot DBNull.Value Then
                    Dim imageBytes3 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781163)), Byte())
                    Dim imageStream3 As New MemoryStream(imageBytes3)
                    CurrentStation.IconImage = Image.FromStream(imageStream3)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781186)) IsNot DBNull.Value Then
                    Dim imageBytes4 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781186)), Byte())
                    Dim imageStream4 As New MemoryStream(imageBytes4)
                    CurrentStation.EnglishImage = Image.FromStream(imageStream4)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781217)) IsNot DBNull.Value Then
                    Dim imageBytes5 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781217)), Byte())
                    Dim imageStream5 As New MemoryStream(imageBytes5)
                    CurrentStation.ThumbnailFirstImage = Image.FromStream(imageStream5)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781234)) IsNot DBNull.Value Then
                    Dim imageBytes6 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781234)), Byte())
                    Dim imageStream6 As New MemoryStream(imageBytes6)
                    CurrentStation.ThumbnailSecondImage = Image.FromStream(imageStream6)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781259)) IsNot DBNull.Value Then
                    Dim imageBytes7 As Byte() = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781259)), Byte())
                    Dim imageStream7 As New MemoryStream(imageBytes7)
                    CurrentStation.ThumbnailThirdImage = Image.FromStream(imageStream7)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(774441)) IsNot DBNull.Value Then
                    ' The column holds UTF-8 text made of comma-separated parts, and Split runs
                    ' again for each part. Parts 0 to 2 are required: with fewer than three parts,
                    ' indexing throws and the outer Catch returns False. Part 3 is optional, with
                    ' a fixed default from the string table. Part 4 goes through CInt, with 1 as
                    ' the default. For example, "a,b,c" sets the first three fields, the default
                    ' PriceSource and 1, while "a,b,c,d,2" sets PriceSource to "d" and the counter
                    ' to 2.
                    Dim settingsText As String = System.Text.Encoding.UTF8.GetString(CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(774441)), Byte()))
                    ' Set to 1 before the required parts are read. If indexing throws partway
                    ' through, this field still holds 1 while the method returns False.
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.c3712fe0c3f703873c0dc06d73e7d7def = 1
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.cb4c955f666d3d6e299b6eb2113254f60 = settingsText.Split(",")(0)
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.ca62fc541bfb07aeb0c1d73dc7b6f29be = settingsText.Split(",")(1)
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.cb6f94114c754e11398c86a6ad8fe4926 = settingsText.Split(",")(2)
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.PriceSource = If(settingsText.Split(",").Length > 3, settingsText.Split(",")(3), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781))
                    ' A non-numeric fifth part makes CInt throw, and the method ends through the
                    ' outer Catch. Parts after the fifth are ignored.
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.c3712fe0c3f703873c0dc06d73e7d7def = If(settingsText.Split(",").Length > 4, CInt(settingsText.Split(",")(4)), 1)
                End If
                ' These two integer columns are optional, while the integer columns read earlier
                ' in the row are required.
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781284)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781284)) IsNot DBNull.Value Then
                        CurrentStation.ce349d971095617ccafac22cb0f07801d = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781284)), Integer)
                    End If
                End If
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781307)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781307)) IsNot DBNull.Value Then
                        CurrentStation.c680d3fbd0dad15a497fcc41831ca3106 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781307)), Integer)
                    End If
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781334)) IsNot DBNull.Value Then
                    ' The value is turned into text with ToString and split on the tab character
                    ' Chr(9). Split returns at least one element, so reading part 0 cannot go out
                    ' of range, and an empty string gives one empty part. Part 1 is assigned only
                    ' when a tab is present, so text without a tab leaves the second field
                    ' unchanged. Parts after the second are ignored.
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.ca692caae8f0d5e52085bba2229a8a8b1 = row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781334)).ToString.Split(Chr(9))(0)
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781334)).ToString.Split(Chr(9)).Length > 1 Then
                        CurrentStation.c0df851da7b821f0640a98cf92bdd4909.cbfb85809807ce4b81d7ae83a60ad2ed3 = row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781334)).ToString.Split(Chr(9))(1)
                    Else

                    End If
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781349)) IsNot DBNull.Value Then
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.c11ebc6542c128676626dacf63befe6ca = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781349)), String)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781366)) IsNot DBNull.Value Then
                    CurrentStation.c0df851da7b821f0640a98cf92bdd4909.c633f1be35b1fc64dc12d52f59d3e617e = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781366)), String)
                End If
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781387)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781387)) IsNot DBNull.Value Then
                        CurrentStation.c0df851da7b821f0640a98cf92bdd4909.c2a08d1cf8435079a915d8d9eb3c1b686 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781387)), String)
                    End If
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414)) IsNot DBNull.Value Then
                    ' The column value is indexed late-bound, so (0) reads its first element. Each
                    ' flag comes from one bit, highest bit first. The element Mod twice the bit's
                    ' weight, divided by the weight, gives a Double from 0 up to 2 that reaches 1
                    ' exactly when the bit is set. A late-bound Math member named by the lookup
                    ' string turns this quotient into the value CBool reads. Example with 181
                    ' (binary 10110101): 181 Mod 256 / 128 = 1.41, so the bit is set; 181 Mod 128
                    ' = 53, and 53 / 64 = 0.83, so the bit is clear.
                    SaleInvoices.ReceiptOptions.Barcode = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 256) / 128}, Nothing, Nothing, Nothing))
                    SaleInvoices.ReceiptOptions.PrintExtras = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 128) / 64}, Nothing, Nothing, Nothing))
                    SaleInvoices.ReceiptOptions.c4f714ff15db43497102daf17cbca84f2 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 64) / 32}, Nothing, Nothing, Nothing))
                    SaleInvoices.ReceiptOptions.c86bc96b22127f34780b25f7d39929a3a = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 32) / 16}, Nothing, Nothing, Nothing))
                    SaleInvoices.ReceiptOptions.cb5adf99825f7f2498854a5526cc26a45 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 16) / 8}, Nothing, Nothing, Nothing))
                    SaleInvoices.ReceiptOptions.PrintDeliveryTime = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 8) / 4}, Nothing, Nothing, Nothing))
                    SaleInvoices.ReceiptOptions.PrintOnlineUser = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 4) / 2}, Nothing, Nothing, Nothing))
                    ' The lowest bit needs no division, because Mod 2 already yields 0 or 1.
                    ' Element 0 fills eight receipt flags, from Barcode at weight 128 down to
                    ' PrintPaymentTitle at weight 1.
                    SaleInvoices.ReceiptOptions.PrintPaymentTitle = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(0) Mod 2}, Nothing, Nothing, Nothing))
                    ' Element 1 is read only when a late-bound member of the column value, named
                    ' by the lookup string, returns more than 1. Otherwise the eight flags in this
                    ' block keep the values they had before the call. The comparison is made
                    ' late-bound on Object.
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 1 Then
                        SaleInvoices.ReceiptOptions.c30bdaec7cc2d21f5863d3fe629ab9dd2 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.cd3cbe3e65b01ef199d4440d762c4d4bf = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.ClearSecondaryPrinterLines = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.PrintPlace = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.PrintItemCount = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.FillBorderRect = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.ce8d269a929a98ed6b02b53084317b601 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.PrintWaitingCount = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(1) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                    ' The same guard applies to element 2, with a threshold of 2. Receipt options
                    ' use three elements at most, and further elements of this column are not
                    ' read.
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 2 Then
                        SaleInvoices.ReceiptOptions.PrintGuestCount = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.c55925975fa8e261e0ffd42762a96617c = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.cd64817cc6d3e1c757b806d98d9ccd42c = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.UseDailyNumber = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.c2f8aa28eef1bbf39825144e945a1e79b = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.HideDateTime = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.PrintQrCode = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SaleInvoices.ReceiptOptions.PrintPriceSum = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781414))(2) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                End If
                ' Invoice options are packed the same way, highest bit first, in up to six
                ' elements of this column. Each element after the first is guarded by the same
                ' late-bound member, which must return more than that element's index.
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452)) IsNot DBNull.Value Then
                    SaleInvoices.InvoiceOptions.c682282da1b174aed346532f32295a6fb = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 256) / 128}, Nothing, Nothing, Nothing))
                    SaleInvoices.InvoiceOptions.c40e3f2b71ebb5ab94080980a181985bb = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 128) / 64}, Nothing, Nothing, Nothing))
                    SaleInvoices.InvoiceOptions.c8e442190a00a5e5e34230263d392a841 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 64) / 32}, Nothing, Nothing, Nothing))
                    SaleInvoices.InvoiceOptions.ExtrasBesideItemName = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 32) / 16}, Nothing, Nothing, Nothing))
                    SaleInvoices.InvoiceOptions.PrintSecondCopy = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 16) / 8}, Nothing, Nothing, Nothing))
                    SaleInvoices.InvoiceOptions.cb9b950b69b4470cf3f96437d685b5ca8 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 8) / 4}, Nothing, Nothing, Nothing))
                    SaleInvoices.InvoiceOptions.c6e00b9461422c2eff6ec86e725e17e09 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 4) / 2}, Nothing, Nothing, Nothing))
                    ' The lowest bit of element 0 sets UseGroupPrinter. Elements 0 to 4 each carry
                    ' eight flags.
                    SaleInvoices.InvoiceOptions.UseGroupPrinter = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(0) Mod 2}, Nothing, Nothing, Nothing))
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 1 Then
                        SaleInvoices.InvoiceOptions.c318355a5caa4dee25b603a12a1880a78 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.cbf11277a5db3f9dee2fd425384e4558c = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c14dc864b17da4e2b8834d54389de0137 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c236afc3e85bbb9f67475625dda5f4835 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c094869df42091f085e457ce7663022d4 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        ' In element 1, weight 4 sets TaxEnabled and weight 2 sets TaxPerItem. If
                        ' the column is too short to reach element 1, both keep their earlier
                        ' values.
                        SaleInvoices.InvoiceOptions.TaxEnabled = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.TaxPerItem = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.cbc4f036e448413f4d0a99bfef98a7f89 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(1) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 2 Then
                        SaleInvoices.InvoiceOptions.c7b40e63f508290bcad53122935c5e30a = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.cd8f36d9c771d4ed9b4d0f8033d6cce03 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c8fee336cda39f96dfbe71a5a827322f5 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c5dd8ffc10387c93d7cce798dc4acf21a = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c3cb8d2cc903cfeeb4dd29a3bdccb9cb9 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.caf058806e887d27304fffefddc8c6007 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.cbb5d6733f4a23caf38ffc704a3d140ae = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.OfferKitchenTickets = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(2) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 3 Then
                        SaleInvoices.InvoiceOptions.c4496d816e7578a046ed78f6baf9eca2b = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c654ad1abb72364fc1dd1f5957e9cc52e = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c87b91c97eafb04304f86d35374a237fd = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.cdc5e80eee06e82f7480f3ce8dde85b25 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.caebf5bc4a6858845c03a68f8f6c93ec1 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c2b445146b05fd48e07d41ba32a629dd8 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c2de34c182b4a5bbd2f61443517c76a11 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c435b0aa4352ca537446be35794ccee6d = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(3) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                    ' In element 4, weight 128 sets AutoPrintReceipt and weight 4 sets
                    ' AskBeforePrint.
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 4 Then
                        SaleInvoices.InvoiceOptions.AutoPrintReceipt = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c1f10b131e4a8f8ccb5e621e3b2f33cb4 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c7b6a8211fd260be772ca976433e2447a = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c0d542c926386fd6316725a5cc16d9a58 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.ced56be99ea7e41b8ec3c6cdb7cb11634 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.AskBeforePrint = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c111e0a67cd377b689f17237ea9cc34e9 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.ca0e0435b513bb9fa926813c0e479d922 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(4) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                    ' Only the five highest bits of element 5 are read, weights 128 down to 8; its
                    ' three lowest bits set no option. Weight 32 sets PrintSecondCopyForType3.
                    If NewLateBinding.LateGet(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452)), Nothing, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), New Object() {}, Nothing, Nothing, Nothing) > 5 Then
                        SaleInvoices.InvoiceOptions.c5de0eb3a0e4eebfc11caffa6f466efee = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(5) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c70b2f49e4b1f3e35c687f80f9a32fc37 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(5) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.PrintSecondCopyForType3 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(5) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.cb1c3f74c0517065bc5a976f31c0902c7 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(5) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SaleInvoices.InvoiceOptions.c482263a60d1b56a5b585d81bdafcd779 = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(302348), New Object() {(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781452))(5) Mod 16) / 8}, Nothing, Nothing, Nothing))
                    End If
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781477)) IsNot DBNull.Value Then
                    ' BitConverter.ToUInt64 reads eight bytes starting at index 0, in the order
                    ' given by BitConverter.IsLittleEndian. Fewer than eight bytes throw
                    ' ArgumentException, which the outer handler catches, and bytes after the
                    ' eighth are ignored. Example: bytes 01 00 00 00 00 00 00 00 give 1 when
                    ' IsLittleEndian is True.
                    CurrentStation.cdd683cf05dcd1373925f7d5d4a9557bd = BitConverter.ToUInt64(CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781477)), Byte()), 0)
                End If
                ' A second 8-byte column is decoded the same way, with the same length rule.
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781500)) IsNot DBNull.Value Then
                    CurrentStation.c557914d041942efc32ba415170859991 = BitConverter.ToUInt64(CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781500)), Byte()), 0)
                End If
                If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781521)) IsNot DBNull.Value Then
                    Dim imageFileName As String
                    ' The column value is compared with 0 late-bound. A value of 0 picks the first
                    ' file name from the string table, and any other value picks the second.
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781521)) = 0 Then
                        imageFileName = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276935)
                    Else
                        imageFileName = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276978)
                    End If
                    ' The chosen name is appended directly to the application's base directory. A
                    ' missing file throws FileNotFoundException, and the method ends through the
                    ' outer Catch.
                    Using fs = New FileStream(AppDomain.CurrentDomain.BaseDirectory + imageFileName, FileMode.Open)
                        Using img = Image.FromStream(fs)
                            ' Image.FromStream needs its stream open for as long as the image is
                            ' used. A new Bitmap copy is therefore made before both Using blocks
                            ' dispose the file stream and the decoded image, and the picture box
                            ' holds only that copy.
                            MainWindowAccess.ProgramWindows.PictureScreen.PictureBox1.Image = New Bitmap(img)
                        End Using
                    End Using
                End If

                ' Both CallerCustomer objects are replaced on every row before their optional
                ' columns are read. A row without a GUID therefore leaves an empty object, not the
                ' previous row's customer.
                CurrentStation.cfa46df42282e7372c37fd0200da56eba = New SaleInvoices.CallerCustomer
                CurrentStation.cd786b893f185308e3b61f26c671a290c = New SaleInvoices.CallerCustomer
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781530)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781530)) IsNot DBNull.Value Then
                        With CurrentStation.cfa46df42282e7372c37fd0200da56eba
                            ' The cast requires the column to hold a Guid. Any other type throws
                            ' and ends the method through the outer Catch.
                            .EntryId = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781530)), Guid)
                        End With
                        Dim firstDetails As DataTable = New DataTable
                        ' The lookup SQL joins a fixed prefix, the GUID as 36-character hyphenated
                        ' text, and a fixed suffix. ExecuteQuery runs it with fixed flags and the
                        ' unsigned value 30. Only the first returned row is read. An empty result
                        ' leaves the object holding only its EntryId.
                        firstDetails = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781555) & CurrentStation.cfa46df42282e7372c37fd0200da56eba.EntryId.ToString() & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3647), True, True, True, 30UI, False, True)
                        If firstDetails.Rows.Count > 0 Then
                            ' The nine detail columns have no Contains check, so the lookup result
                            ' must include all of them. Each is copied only when it is not null,
                            ' and a null leaves that field at the fresh object's default.
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21794)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.PhoneNumber = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21794)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.c1d40581b2c48f7d954a8add9f700003f = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781803)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.c094513ef5ad4af0db3d658b6a72cdddf = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781803)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185116)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.NationalIdCode = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185116)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185700)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.c3779625c10403beb59e1954cb12bf562 = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185700)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195726)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.c28e05b11bb5d0460d1d13dd67ef95c50 = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195726)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195689)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.c8dd7045f94ee0e22e389eb6da6257b6f = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195689)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.Name = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464)), String)
                            End If
                            If firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195760)) IsNot DBNull.Value Then
                                CurrentStation.cfa46df42282e7372c37fd0200da56eba.ced7efc701aabf05f8cbebdebc040d1ac = CType(firstDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195760)), String)
                            End If
                        End If
                    End If
                End If
                ' The second customer goes through the same steps, with its own optional GUID
                ' column, the same query prefix and suffix, and the same nine detail columns.
                If row.Table.Columns().Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781818)) Then
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781818)) IsNot DBNull.Value Then
                        With CurrentStation.cd786b893f185308e3b61f26c671a290c
                            .EntryId = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781818)), Guid)
                        End With
                        Dim secondDetails As DataTable = New DataTable
                        secondDetails = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781555) & CurrentStation.cd786b893f185308e3b61f26c671a290c.EntryId.ToString() & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3647), True, True, True, 30UI, False, True)
                        If secondDetails.Rows.Count > 0 Then
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21794)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.PhoneNumber = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21794)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.c1d40581b2c48f7d954a8add9f700003f = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781803)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.c094513ef5ad4af0db3d658b6a72cdddf = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781803)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185116)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.NationalIdCode = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185116)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185700)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.c3779625c10403beb59e1954cb12bf562 = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(185700)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195726)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.c28e05b11bb5d0460d1d13dd67ef95c50 = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195726)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195689)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.c8dd7045f94ee0e22e389eb6da6257b6f = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195689)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.Name = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464)), String)
                            End If
                            If secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195760)) IsNot DBNull.Value Then
                                CurrentStation.cd786b893f185308e3b61f26c671a290c.ced7efc701aabf05f8cbebdebc040d1ac = CType(secondDetails.Rows(0).Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(195760)), String)
                            End If
                        End If
                    End If
                End If

                ' Visual Basic's And evaluates both operands, so the function on the right runs
                ' for every row even when the CurrentStation flag is False. The method stops, with
                ' a message from the string table, only when the flag is True and the function
                ' returns False.
                If CurrentStation.ca433944a56d0e94dda724a9c944f26ce And Not cd80b15535a16ac00845477cae41434dd() Then
                    DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781859)
                    Return False
                End If

                ' This check and the ElseIf below are alternatives. If the first flag is set and
                ' the function returns False, a required row column is checked against a number
                ' built from currentDate. If only the second flag is set, the function returning
                ' False is enough to fail. Because this condition uses And, the function runs
                ' whenever this check is reached.
                If CurrentStation.c6aa716b74fbd9d0dee785c427c904d9d And Not c9fcf97eda4fdd301bc99fada7682fffa() Then
                    ' The result of calling this helper with 0 is used only in this branch. Two of
                    ' its fields feed the comparison below.
                    Dim currentDate As c41148d6ff14d4defc473532f5fc0bf7c = cf1548338b93801b117032a7d10212c56(0)
                    ' A null in this column fails with its own message before any arithmetic is
                    ' done.
                    If row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781890)) Is DBNull.Value Then
                        DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781907)
                        Return False
                    Else
                        ' The left side is (first currentDate field − 1395) × 365 + second field,
                        ' computed as Double. The stored bytes are decoded as UTF-8 and converted
                        ' to Double, and text that is not a number throws into the outer Catch.
                        ' Example: fields 1400 and 120 give 5 × 365 + 120 = 1945, and a stored
                        ' "1930" leaves 15. A limit of 10 then fails, while a limit of 15 passes
                        ' because the test is strictly greater.
                        If ((CType(currentDate.c2939aa244b723c09ae07d7ece6714541, Double) - 1395) * 365 + currentDate.cf06c65870e124e8d55b03a619970d21d) - CType(System.Text.Encoding.UTF8.GetString(CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781890)), Byte())), Double) > CurrentStation.cfbe5eee2069166c67ee92fcb658666b7 Then
                            DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781952)
                            Return False
                        End If
                    End If
                    ' Reached only after the null and limit checks pass. The raw bytes are stored
                    ' as they came, not the decoded number.
                    CurrentStation.c4ae06e71e039902cae25c42ade04c282 = CType(row.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781890)), Byte())
                ElseIf CurrentStation.c0698b333c7b12e72217d433a053d025e AndAlso Not c9fcf97eda4fdd301bc99fada7682fffa() Then
                    DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(782007)
                    Return False
                End If

            Next
            ' Reached only after every row passes all the checks at the end of its iteration. Each
            ' failing check returns at once, so rows after a failing one are never read.
            Return True
        Catch ex As Exception
            ' No DbFailureMessage is set on this path, so a caller reading it after False may see
            ' text from an earlier call. Source is replaced with another fixed lookup string, and
            ' WriteErrorLog gets True, unlike the False passed when Open fails.
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(782034)
            WriteErrorLog(ex, True)
            Return False
        End Try
    End Function
End Module
End Namespace
