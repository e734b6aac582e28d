Namespace A
Partial Module PosDatabase
    Public CurrentStation As StationSettings

    Public Function c8de8580daa595c19379a546953f0c325(MyOrder As SaleInvoices.InvoiceRecord) As DataTable

        Try
            Dim SqlText As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim T As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim F As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim D As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim SK As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)

            Dim n As Integer = 0
            Dim Total As Integer = 0
            Dim sPromotion As String = ""

            For Each Row1 In MyOrder.InvoiceLines
                If n <> 0 Then
                    T &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    F &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    SqlText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    D &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    SK &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                End If
                T &= Row1.GoodsCode
                F &= Row1.cb9535d08c14ab1c18cbea675552290fb
                SqlText &= Row1.PriceAmount
                D &= Row1.RawQuantity
                SK &= Row1.ccc897a05e559c6e9c349ba57accc34e7
                Total = Convert.ToInt32(Total + CDec(Row1.RawQuantity) * Row1.PriceAmount)
                n += 1
            Next
            T &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            F &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            SqlText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            D &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            SK &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)

            Dim DT As New DataTable
            Using SqlConnection1 As New SqlClient.SqlConnection(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776990))
                Dim SqlCommand1 As New SqlClient.SqlCommand
                With SqlCommand1
                    .Connection = SqlConnection1
                    .CommandTimeout = 60
                    Dim SqlDataAdapter1 As New SqlClient.SqlDataAdapter(SqlCommand1)
                    Try
                        SqlConnection1.Open()


                    Catch ex As Exception
                        ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779654)
                        WriteErrorLog(ex, False)
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                        DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                        DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                        Return Nothing
                    End Try
                    SaleInvoices.DatabaseConnected = True
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.Clear()
                    Dim para_DistId As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779675), SqlDbType.UniqueIdentifier)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779675)).Value = MyOrder.EntryId
                    .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777117), SqlDbType.VarChar)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777117)).Value = SqlText
                    Dim para_RecType As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776902), SqlDbType.VarChar)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776902)).Value = T
                    .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132), SqlDbType.VarChar)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132)).Value = D
                    Dim para_UserId As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779692), SqlDbType.Int)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779692)).Value = MyOrder.KindCode
                    Dim para_UserGrpId As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779717), SqlDbType.Int)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779717)).Value = MyOrder.PriceAmount
                    Dim para_Vatable As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777276), SqlDbType.Int)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777276)).Value = If(MyOrder.InvoiceCustomer.CustomerNumber = 0, DBNull.Value, MyOrder.InvoiceCustomer.CustomerNumber)
                    Dim para_DevId As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777380), SqlDbType.Int)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777380)).Value = MyOrder.ceee7d19c818d3be54bc0ef497701db7f
                    .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354), SqlDbType.Int)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354)).Value = CurrentStation.cb9535d08c14ab1c18cbea675552290fb
                    Dim NewParam As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778966), SqlDbType.VarChar)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778966)).Value = F

                    Dim para_UserDisc As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779468), SqlDbType.Bit)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779468)).Value = MyOrder.c4464569a35a28c3867cc509b97f96905
                    .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525), SqlDbType.NVarChar)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525)).Value = MyOrder.c492122916e71555a4cb39ac8976eb1dd
                    .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777550), SqlDbType.NVarChar)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777550)).Value = SK
                    Dim para_UserDistype As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779742), SqlDbType.Int)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779742)).Value = MyOrder.c86bf9c6366cc1833974872fbb02b199d
                    Dim para_delivery As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779763), SqlDbType.Bit)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779763)).Value = MyOrder.c6acb895476c82e400f44ad8be8965a12

                    .CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779778)
                    Dim rowAffect As Integer = SqlDataAdapter1.Fill(DT)
                    SqlConnection1.Close()

                End With
            End Using
            Return DT

        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779654)
            WriteErrorLog(ex, True)
            Return Nothing
        End Try

    End Function
    Public Function FindUserByPassword(Password As String, UserId As Integer) As DataTable
        Try
            Dim DT As New DataTable
            Dim Temp As Byte() = System.Text.Encoding.Unicode.GetBytes(Password)
            Dim CryptoService As New System.Security.Cryptography.MD5CryptoServiceProvider
            Using SqlConnection1 As New SqlClient.SqlConnection(BaseConnectionString)
                Dim SqlCommand1 As New SqlClient.SqlCommand
                With SqlCommand1
                    .Connection = SqlConnection1

                    Dim SqlDataAdapter1 As New SqlClient.SqlDataAdapter(SqlCommand1)
                    Try
                        SqlConnection1.Open()

                    Catch ex As Exception
                        ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779797)
                        WriteErrorLog(ex, False)
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                        DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                        DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                        Return Nothing
                    End Try
                    SaleInvoices.DatabaseConnected = True
                    .CommandType = CommandType.Text

                    .Parameters.Clear()
                    Dim para_bin1 As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779814), SqlDbType.VarBinary)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779814)).Value = CryptoService.ComputeHash(Temp)


                    .CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779833) & UserId
                    Dim rowAffect As Integer = SqlDataAdapter1.Fill(DT)
                    SqlConnection1.Close()

                End With
            End Using
            Return DT


        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780331)
            WriteErrorLog(ex, True)
            Return Nothing
        End Try


    End Function
    Public Function SetUserPassword(Password As String, RecordId As Integer, UserId As Integer)

        Try
            Dim data As Byte() = System.Text.Encoding.Unicode.GetBytes(Password)
            Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            Dim result As String = BitConverter.ToString(md5.ComputeHash(data)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(11942), "")
            Dim DT As DataTable = DirectCast(ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780346) & result & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310), True, True, True, 30, False, True), DataTable)
            If DT.Rows.Count > 0 Then
                Throw New Exception(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780544))
            End If

            Using SqlConnection1 As New SqlClient.SqlConnection(BaseConnectionString)
                Dim SqlCommand1 As New SqlClient.SqlCommand
                With SqlCommand1
                    .Connection = SqlConnection1
                    .CommandType = CommandType.Text

                    Try
                        SqlConnection1.Open()
                    Catch ex As Exception
                        ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780567)
                        WriteErrorLog(ex, False)
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                        DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                        DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                        Return False
                    End Try
                    SaleInvoices.DatabaseConnected = True
                    .Parameters.Clear()

                    Dim para_bin1 As SqlClient.SqlParameter = .Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779814), SqlDbType.VarBinary)
                    .Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779814)).Value = md5.ComputeHash(data)

                    .CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780596) & UserId & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(179805) & RecordId
                    .ExecuteNonQuery()
                    SqlConnection1.Close()

                End With
            End Using
            Return True

        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780695)
            WriteErrorLog(ex, False)
            Return False
        End Try


    End Function

End Module
End Namespace
