Namespace A
Partial Module PosDatabase

   Function SaveReceiptHeader()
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
               DatabaseConnected = False
               DbFailureTitle = "กระบบงานขัดข้อง" : DbFailureMessage = "การเชื่อมต่อฐานข้อมูลผิดปกติ"
               DbFailureStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
               Return False
            End Try

            DatabaseConnected = True
            sqlCMDData.Parameters.Clear()
            Dim HoldData = sqlCMDData.Parameters.Add("@HoldData", SqlDbType.UniqueIdentifier)
            sqlCMDData.Parameters("@HoldData").Value = If(CurrentStation.cfa46df42282e7372c37fd0200da56eba.EntryId <> Nothing, CurrentStation.cfa46df42282e7372c37fd0200da56eba.EntryId, DBNull.Value)
            Dim ID = sqlCMDData.Parameters.Add("@ID", SqlDbType.UniqueIdentifier)
            sqlCMDData.Parameters("@ID").Value = If(CurrentStation.cd786b893f185308e3b61f26c671a290c.EntryId = Nothing, DBNull.Value, CurrentStation.cd786b893f185308e3b61f26c671a290c.EntryId)
            Dim IconData = sqlCMDData.Parameters.Add("@IconData", SqlDbType.VarBinary)
            If CurrentStation.IconImage Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(CurrentStation.IconImage, New Size(CInt(100 * CurrentStation.IconImage.Size.Width / CurrentStation.IconImage.Size.Height), 100))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@IconData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@IconData").Value = DBNull.Value
            End If
            Dim EnglishImageData = sqlCMDData.Parameters.Add("@EnglishImageData", SqlDbType.VarBinary)
            If CurrentStation.EnglishImage Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(CurrentStation.EnglishImage, New Size(CInt(100 * CurrentStation.EnglishImage.Width / CurrentStation.EnglishImage.Size.Height), 100))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@EnglishImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@EnglishImageData").Value = DBNull.Value
            End If
            Dim ThumbnailFirstImageData = sqlCMDData.Parameters.Add("@ThumbnailFirstImageData", SqlDbType.VarBinary)
            If CurrentStation.ThumbnailFirstImage Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(CurrentStation.ThumbnailFirstImage, New Size(300, 300))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@ThumbnailFirstImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@ThumbnailFirstImageData").Value = DBNull.Value
            End If
            Dim ThumbnailSecondImageData = sqlCMDData.Parameters.Add("@ThumbnailSecondImageData", SqlDbType.VarBinary)
            If CurrentStation.ThumbnailSecondImage Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(CurrentStation.ThumbnailSecondImage, New Size(300, 300))
               Dim aMemoryStream = New IO.MemoryStream
               cExtend.Save(aMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
               sqlCMDData.Parameters("@ThumbnailSecondImageData").Value = aMemoryStream.ToArray
            Else
               sqlCMDData.Parameters("@ThumbnailSecondImageData").Value = DBNull.Value
            End If
            Dim ThumbnailThirdImageData = sqlCMDData.Parameters.Add("@ThumbnailThirdImageData", SqlDbType.VarBinary)
            If CurrentStation.ThumbnailThirdImage Is Nothing = False Then
               Dim cExtend = New Drawing.Bitmap(CurrentStation.ThumbnailThirdImage, New Size(300, 300))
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
   Function SaveImageMenuDictionary(imageMenuData As Byte()) As Boolean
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
               DatabaseConnected = False
               Return False
            End Try

            DatabaseConnected = True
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
   Public Function ToUtf8Bytes(ByVal text As String) As Byte()
      Dim cUtf8 = New System.Text.UTF8Encoding
      Return cUtf8.GetBytes(text)
   End Function
   Function SaveReceiptConfig(receiptConfig As ReceiptConfigRecord) As Boolean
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
               DatabaseConnected = False
               DbFailureTitle = "กระบบงานขัดข้อง" : DbFailureMessage = "การเชื่อมต่อฐานข้อมูลผิดปกติ"
               DbFailureStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
               Return False
            End Try

            DatabaseConnected = True
            sqlCMDData.Parameters.Clear()
            Dim IsReady = sqlCMDData.Parameters.Add("@IsReady", SqlDbType.Bit)
            sqlCMDData.Parameters("@IsReady").Value = receiptConfig.IsReadyFlag
            sqlCMDData.Parameters.Add("@ImageFooterData", SqlDbType.VarBinary)
            sqlCMDData.Parameters("@ImageFooterData").Value = receiptConfig.FooterImage
            sqlCMDData.Parameters.Add("@RC_ID", SqlDbType.BigInt)
            sqlCMDData.Parameters("@RC_ID").Value = If(receiptConfig.ReceiptConfigId <> 0, receiptConfig.ReceiptConfigId, DBNull.Value)
            sqlCMDData.Parameters.Add("@RC_SettlePay_ID", SqlDbType.BigInt)
            sqlCMDData.Parameters("@RC_SettlePay_ID").Value = If(receiptConfig.SettlePayId = 0, DBNull.Value, receiptConfig.SettlePayId)
            Dim QrCodeData = sqlCMDData.Parameters.Add("@QrCodeData", SqlDbType.VarChar)
            sqlCMDData.Parameters("@QrCodeData").Value = receiptConfig.QrCode
            If receiptConfig.EntryId <> 0 Then
               sqlCMDData.CommandText = "UPDATE TB_ReceiptConfig SET " &
                                         "Remark1Data=" & receiptConfig.Remark1 & ",		" &
                                         "Remark2Data=" & receiptConfig.Remark2 & ",		" &
                                         "Remark3Data=" & receiptConfig.Remark3 & ",		" &
                                         "Remark4Data=" & receiptConfig.Remark4 & ",		" &
                                         "Remark5Data=" & receiptConfig.Remark5 & ",		" &
                                         "Remark6Data=" & receiptConfig.Remark6 & ",		" &
                                         "ShopNameData=" & If(receiptConfig.ShopNameId = 0, "NULL", receiptConfig.ShopNameId) & ",		" &
                                         "ShopAddressData=" & If(receiptConfig.ShopAddress = 0, "NULL", receiptConfig.ShopAddress) & ",		" &
                                         "RemarkData=" & If(receiptConfig.cb9535d08c14ab1c18cbea675552290fb = 0, "NULL", receiptConfig.cb9535d08c14ab1c18cbea675552290fb) & ",		" &
                                         "IsReadyData= @IsReady, " &
                                         "ImageFooterData=@ImageFooterData " &
                                         "WHERE RC_ID=" & receiptConfig.EntryId
            Else
               sqlCMDData.CommandText = "INSERT INTO TB_ReceiptConfig (Remark1Data, Remark2Data,Remark3Data,Remark4Data,Remark5Data,Remark6Data, " &
                        "ShopNameData,ShopAddressData,RemarkData) VALUES (" & receiptConfig.Remark1 & ",		" &
                                         receiptConfig.Remark2 & ",		" &
                                         receiptConfig.Remark3 & ",		" &
                                         receiptConfig.Remark4 & ",		" &
                                         receiptConfig.Remark5 & ",		" &
                                         receiptConfig.Remark6 & ",		" &
                                         If(receiptConfig.ShopNameId = 0, "NULL", receiptConfig.ShopNameId) & ",		" &
                                         If(receiptConfig.ShopAddress = 0, "NULL", receiptConfig.ShopAddress) & ",		" &
                                         If(receiptConfig.cb9535d08c14ab1c18cbea675552290fb = 0, "NULL", receiptConfig.cb9535d08c14ab1c18cbea675552290fb) & ") " &
                        "DECLARE @ReceiptConfig_ID bigint SET @ReceiptConfig_ID = SCOPE_IDENTITY() " &
                        "UPDATE TB_ReceiptConfig SET " &
                        "IsReadyData= @IsReady, " &
                        "ImageFooterData=@ImageFooterData " &
                        "WHERE RC_ID=@ReceiptConfig_ID"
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
