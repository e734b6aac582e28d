Namespace A
Partial Module PosDatabase

   Function c911221b5dbc6ecb3bed62756e0fa295f()
      Try
         Using sqlDBConnection As New SqlClient.SqlConnection(BaseConnectionString)
            Dim sqlCMDData As New SqlClient.SqlCommand
            sqlCMDData.Connection = sqlDBConnection
            sqlCMDData.CommandType = CommandType.Text
            Try
               sqlDBConnection.Open()
            Catch ex As Exception
               ex.Source = "51"
               WriteErrorLog(ex, False)
               c518fdda526f67d938754596dccdaff75 = False
               DbFailureTitle = "กระบบงานขัดข้อง" : DbFailureMessage = "การเชื่อมต่อฐานข้อมูลผิดปกติ"
               DbFailureStyle = MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading
               Return False
            End Try

            c518fdda526f67d938754596dccdaff75 = True
            sqlCMDData.Parameters.Clear()
            Dim HoldData = sqlCMDData.Parameters.Add("@HoldData", SqlDbType.UniqueIdentifier)
            sqlCMDData.Parameters("@HoldData").Value = If(c023333df693caa66dc057ed189c51109.cfa46df42282e7372c37fd0200da56eba.cf03123dbbd2b4275a21e6ec61fd22c1f <> Nothing, c023333df693caa66dc057ed189c51109.cfa46df42282e7372c37fd0200da56eba.cf03123dbbd2b4275a21e6ec61fd22c1f, DBNull.Value)
            Dim ID = sqlCMDData.Parameters.Add("@ID", SqlDbType.UniqueIdentifier)
            sqlCMDData.Parameters("@ID").Value = If(c023333df693caa66dc057ed189c51109.cd786b893f185308e3b61f26c671a290c.cf03123dbbd2b4275a21e6ec61fd22c1f = Nothing, DBNull.Value, c023333df693caa66dc057ed189c51109.cd786b893f185308e3b61f26c671a290c.cf03123dbbd2b4275a21e6ec61fd22c1f)
            Dim IconData = sqlCMDData.Parameters.Add("@IconData", SqlDbType.VarBinary)
            If c023333df693caa66dc057ed189c51109.c57aea4e096a433a16baa2d32bdb825d7 Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(c023333df693caa66dc057ed189c51109.c57aea4e096a433a16baa2d32bdb825d7, New Size(CInt(100 * c023333df693caa66dc057ed189c51109.c57aea4e096a433a16baa2d32bdb825d7.Size.Width / c023333df693caa66dc057ed189c51109.c57aea4e096a433a16baa2d32bdb825d7.Size.Height), 100))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@IconData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@IconData").Value = DBNull.Value
            End If
            Dim EnglishImageData = sqlCMDData.Parameters.Add("@EnglishImageData", SqlDbType.VarBinary)
            If c023333df693caa66dc057ed189c51109.ca709ed02be767697b84eefe77bee0938 Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(c023333df693caa66dc057ed189c51109.ca709ed02be767697b84eefe77bee0938, New Size(CInt(100 * c023333df693caa66dc057ed189c51109.ca709ed02be767697b84eefe77bee0938.Width / c023333df693caa66dc057ed189c51109.ca709ed02be767697b84eefe77bee0938.Size.Height), 100))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@EnglishImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@EnglishImageData").Value = DBNull.Value
            End If
            Dim ThumbnailFirstImageData = sqlCMDData.Parameters.Add("@ThumbnailFirstImageData", SqlDbType.VarBinary)
            If c023333df693caa66dc057ed189c51109.caf36eaf09a1b811d166e51744e97a5c6 Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(c023333df693caa66dc057ed189c51109.caf36eaf09a1b811d166e51744e97a5c6, New Size(300, 300))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@ThumbnailFirstImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@ThumbnailFirstImageData").Value = DBNull.Value
            End If
            Dim ThumbnailSecondImageData = sqlCMDData.Parameters.Add("@ThumbnailSecondImageData", SqlDbType.VarBinary)
            If c023333df693caa66dc057ed189c51109.c77799df3da64122bd64202d872001c02 Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(c023333df693caa66dc057ed189c51109.c77799df3da64122bd64202d872001c02, New Size(300, 300))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@ThumbnailSecondImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@ThumbnailSecondImageData").Value = DBNull.Value
            End If
            Dim ThumbnailThirdImageData = sqlCMDData.Parameters.Add("@ThumbnailThirdImageData", SqlDbType.VarBinary)
            If c023333df693caa66dc057ed189c51109.cb15ae2a6052c5aa35b431d53c1fdf21b Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(c023333df693caa66dc057ed189c51109.cb15ae2a6052c5aa35b431d53c1fdf21b, New Size(300, 300))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@ThumbnailThirdImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@ThumbnailThirdImageData").Value = DBNull.Value
            End If

            sqlCMDData.CommandText = "[dbo].[save_Receipt_Header]"
            Dim clc = sqlCMDData.ExecuteNonQuery()
            sqlDBConnection.Close()
         End Using
         Return True
      Catch ex As Exception
         ex.Source = "60"
         WriteErrorLog(ex, True)
         Return False
      End Try

   End Function
   Function cbf54755f302dab7bc30eda2772c6cd86(imageMenuData As Byte()) As Boolean
      Try
         Using sqlDBConnection As New SqlClient.SqlConnection(BaseConnectionString)
            Dim sqlCMDData As New SqlClient.SqlCommand
            sqlCMDData.Connection = sqlDBConnection
            sqlCMDData.CommandType = CommandType.Text
            Try
               sqlDBConnection.Open()
            Catch ex As Exception
               ex.Source = "115"
               WriteErrorLog(ex, False)
               c518fdda526f67d938754596dccdaff75 = False
               Return False
            End Try

            c518fdda526f67d938754596dccdaff75 = True
            sqlCMDData.Parameters.Clear()
            Dim ImagemenuDic = sqlCMDData.Parameters.Add("@Imagemenu_Dic", SqlDbType.VarBinary)
            sqlCMDData.Parameters("@Imagemenu_Dic").Value = imageMenuData
            sqlCMDData.CommandText = "[dbo].[update_app_GlobalSign_Imagemenu_Dic]"
            Dim clc = sqlCMDData.ExecuteNonQuery()
            sqlDBConnection.Close()
         End Using
         Return True
      Catch ex As Exception
         ex.Source = "143"
         WriteErrorLog(ex, True)
         Return False
      End Try

   End Function
   Public Function c7d97bc5076ee2e40505ec29a329b5027(ByVal text As String) As Byte()
      Dim cUtf8 = New System.Text.UTF8Encoding
      Return cUtf8.GetBytes(text)
   End Function
   Function c323276da47703481ff04cef02513d200(receiptConfig As cc2aa9167a7277b032344013d5c79a2e5) As Boolean
      Try
         Using sqlDBConnection As New SqlClient.SqlConnection(BaseConnectionString)
            Dim sqlCMDData As New SqlClient.SqlCommand
            sqlCMDData.Connection = sqlDBConnection
            sqlCMDData.CommandType = CommandType.Text
            Try
               sqlDBConnection.Open()
            Catch ex As Exception
               ex.Source = "174"
               WriteErrorLog(ex, False)
               c518fdda526f67d938754596dccdaff75 = False
               DbFailureTitle = "กระบบงานขัดข้อง" : DbFailureMessage = "การเชื่อมต่อฐานข้อมูลผิดปกติ"
               DbFailureStyle = MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading
               Return False
            End Try

            c518fdda526f67d938754596dccdaff75 = True
            sqlCMDData.Parameters.Clear()
            Dim IsReady = sqlCMDData.Parameters.Add("@IsReady", SqlDbType.Bit)
            sqlCMDData.Parameters("@IsReady").Value = receiptConfig.cac5e634d03366e0242e3fd57414fa551
            sqlCMDData.Parameters.Add("@ImageFooterData", SqlDbType.VarBinary)
            sqlCMDData.Parameters("@ImageFooterData").Value = receiptConfig.cf0c126bf4d516a0741f000981e523c41
            sqlCMDData.Parameters.Add("@RC_ID", SqlDbType.BigInt)
            sqlCMDData.Parameters("@RC_ID").Value = If(receiptConfig.c79a3cb6224d26ac6b230ded5dfc019bc <> 0, receiptConfig.c79a3cb6224d26ac6b230ded5dfc019bc, DBNull.Value)
            sqlCMDData.Parameters.Add("@RC_SettlePay_ID", SqlDbType.BigInt)
            sqlCMDData.Parameters("@RC_SettlePay_ID").Value = If(receiptConfig.c30917c847547b1c2044ae64b11844ff0 = 0, DBNull.Value, receiptConfig.c30917c847547b1c2044ae64b11844ff0)
            Dim QrCodeData = sqlCMDData.Parameters.Add("@QrCodeData", SqlDbType.VarChar)
            sqlCMDData.Parameters("@QrCodeData").Value = receiptConfig.cd33a18b39bcc3c69508ddb7b2e6b9a55
            If receiptConfig.cf03123dbbd2b4275a21e6ec61fd22c1f = 0 Then
               sqlCMDData.CommandText = "UPDATE TB_ReceiptConfig SET " &
                                         "Remark1Data=" & receiptConfig.cd1df65ba6e8aaae11cf757fe1338f4c2 & ",		" &
                                         "Remark2Data=" & receiptConfig.cce29c6d36ad8d38dc041d2d20bd763cb & ",		" &
                                         "Remark3Data=" & receiptConfig.c6eb4b8a5820b2e25e80a503030462ed6 & ",		" &
                                         "Remark4Data=" & receiptConfig.c116486232cf7db15c789eba2c9c22d84 & ",		" &
                                         "Remark5Data=" & receiptConfig.c5d233f6f3cc1395dbe87fd6bcd5887c2 & ",		" &
                                         "Remark6Data=" & receiptConfig.cf0dd2a4993eb6b139232c59426eee011 & ",		" &
                                         "ShopNameData=" & If(receiptConfig.c08ecb3d036ee9980da743bcc4ecb4fd0 = 0, "NULL", receiptConfig.c08ecb3d036ee9980da743bcc4ecb4fd0) & ",		" &
                                         "ShopAddressData=" & If(receiptConfig.c7b3bf90c419b8b4258d9f09bd0529e47 = 0, "NULL", receiptConfig.c7b3bf90c419b8b4258d9f09bd0529e47) & ",		" &
                                         "RemarkData=" & If(receiptConfig.cb9535d08c14ab1c18cbea675552290fb = 0, "NULL", receiptConfig.cb9535d08c14ab1c18cbea675552290fb) & ""
            Else
               sqlCMDData.CommandText = "INSERT INTO TB_ReceiptConfig (Remark1Data, Remark2Data,Remark3Data,Remark4Data,Remark5Data,Remark6Data, " &
                        "ShopNameData,ShopAddressData,RemarkData) VALUES (" & receiptConfig.cd1df65ba6e8aaae11cf757fe1338f4c2 & ",		" &
                                         receiptConfig.cce29c6d36ad8d38dc041d2d20bd763cb & ",		" &
                                         receiptConfig.c6eb4b8a5820b2e25e80a503030462ed6 & ",		" &
                                         receiptConfig.c116486232cf7db15c789eba2c9c22d84 & ",		" &
                                         receiptConfig.c5d233f6f3cc1395dbe87fd6bcd5887c2 & ",		" &
                                         receiptConfig.cf0dd2a4993eb6b139232c59426eee011 & ",		" &
                                         If(receiptConfig.c08ecb3d036ee9980da743bcc4ecb4fd0 = 0, "NULL", receiptConfig.c08ecb3d036ee9980da743bcc4ecb4fd0) & ",		" &
                                         If(receiptConfig.c7b3bf90c419b8b4258d9f09bd0529e47 = 0, "NULL", receiptConfig.c7b3bf90c419b8b4258d9f09bd0529e47) & ",		" &
                                         If(receiptConfig.cb9535d08c14ab1c18cbea675552290fb = 0, "NULL", receiptConfig.cb9535d08c14ab1c18cbea675552290fb) & ") " &
                        "SET @ReceiptConfig_ID = SCOPE_IDENTITY() " &
                        "UPDATE TB_ReceiptConfig SET " &
                        "IsReadyData= @IsReady, " &
                        "ImageFooterData=@ImageFooterData " &
                        "WHERE RC_ID=" & receiptConfig.cf03123dbbd2b4275a21e6ec61fd22c1f
            End If
            sqlCMDData.ExecuteNonQuery()
            sqlDBConnection.Close()
         End Using

         Return True
      Catch ex As Exception
         ex.Source = "201"
         WriteErrorLog(ex, True)
         Return False
      End Try

   End Function
End Module
End Namespace
