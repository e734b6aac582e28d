Imports LanriFen.AdminPanelWindow
Imports System.IO.Ports
Imports System.Text
Imports System.Xml.Serialization

Imports System.Security.Cryptography
Imports System.Net.Sockets
Imports System.Threading

Namespace LanriFen
Partial Public Class POSSaman

    Private ttpresponse As _PortType
    Private resPOS As LanriFen.POS.POS.POSResponseData
    Private ResCodeList As List(Of ResCodeInfo)
    Private _encodingASCII As System.Text.Encoding
    Private PN As String
    Private MKMAC As Byte()
    Private WithEvents sp As SerialPort
    Private Conectionterminal As Boolean
    Private price As Integer

#Region "PortDispose"
    Public Function Port_Dispose()
        Try
            Conectionterminal = False
            System.Threading.Thread.Sleep(500)


            Dim temp As String = "1820" & DataProcessor.TransactionDate.ToString("yyMMdd") & "114001012000000070000000000811121000000000" & DataProcessor.SN.ToString().Substring(4) & "0191" & "1" & "1.6.3" & "21111" & "814"



            Dim str As Byte() = ASCIItoHex(temp & PN)
            Dim str2 As Byte() = ASCIItoHex(temp)
            Dim mac As Byte() = CalculateMAC(MKMAC, str2)

            For index As Integer = str.Length - 8 To str.Length - 1
                str(index) = mac(index - str.Length + 8)
            Next

            If ttpresponse = _PortType.LAN Then
                Dim send As Integer = _Socket.Send(str, str.Length, SocketFlags.None)
                If send = str.Length Then
                    Return True
                Else
                    Return False
                End If
            Else
                sp.Write(str, 0, str.Length)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ASCIItoHex(ByVal hexstring As String) As Byte()
        Dim len As Integer = hexstring.Length
        Dim bytes(len / 2 - 1) As Byte
        For i As Integer = 0 To len - 1 Step 2
            bytes(i / 2) = Convert.ToByte(hexstring.Substring(i, 2), 16)
        Next
        Return bytes
    End Function


    Private Function parser(ByVal DataString As String, Optional ByVal DataByteArray() As Byte = Nothing) As POS.POS.POSResponseData
        Dim res As New POS.POS.POSResponseData
        res.ResponseCode = -1    'masalan hatte time out Be gheire int bayad beshe

        Try
            Dim indextemp As Integer
            Dim indextemp2 As Integer
            Dim ha As String
            Dim VarBin As StringBuilder
            Dim Varroot As List(Of Integer)
            For i As Integer = 0 To DataString.Length - 22
                If DataString.Substring(i, 4) = "1830" Then
                    indextemp = 20    'ta 4 ta byta BigMap va bade on az mahal shoro  INDEX => DataString.Substring(i + 4, 4)) id tarif kardim
                    ha = DataString.Substring(i + 4, 16)
                    VarBin = New StringBuilder()
                    For Each H As Char In ha
                        VarBin.Append([Convert].ToString([Convert].ToInt32(H, 16), 2).PadLeft(4, "0"c))
                    Next
                    Varroot = New List(Of Integer)
                    Dim x As String = VarBin.ToString()
                    For index As Integer = 0 To x.Length - 1
                        If x(index) = "1" Then
                            Varroot.Add(index + 1)
                        End If
                    Next
                    If Varroot(0) = 3 Then
                        indextemp2 = Varroot.FindIndex(AddressOf getBitsome)
                        For index As Integer = 0 To Varroot.Count - 1
                            Try
                                If i + indextemp >= DataString.Length - 16 Then
                                    Exit For
                                End If
                                If Varroot(index) = 3 Then

                                    If DataString.Substring(i + indextemp, 6) = "383332" Then
                                        res.ResponseCode = 96
                                        Exit For
                                    ElseIf DataString.Substring(i + indextemp, 6) = "383931" Or _
                                    DataString.Substring(i + indextemp, 6) = "393136" Or _
                                    DataString.Substring(i + indextemp, 6) = "393133" Then
                                        res.ResponseCode = 0
                                    End If
                                    indextemp = indextemp + 6
                                ElseIf Varroot(index) = 4 Then
                                    Dim transactionAmount As Integer
                                    Try
                                        transactionAmount = (DataString.Substring(i + indextemp, 12))
                                    Catch ex As Exception
                                        transactionAmount = price
                                    End Try
                                    res.Amount = transactionAmount
                                    indextemp = indextemp + 12
                                ElseIf Varroot(index) = 6 Then

                                    Dim transactionAmount As Integer
                                    Try
                                        transactionAmount = CInt(DataString.Substring(i + indextemp, 12))
                                    Catch ex As Exception
                                        transactionAmount = price
                                    End Try
                                    res.AffectedAmount = transactionAmount
                                    indextemp = indextemp + 12
                                ElseIf Varroot(index) = 11 Then 'shomare paygiri,

                                    res.SNumber = DataString.Substring(i + indextemp, 6)
                                    indextemp = indextemp + 6
                                ElseIf Varroot(index) = 12 Then
                                    res.Time = DataString.Substring(i + indextemp, 4)
                                    indextemp = indextemp + 6
                                ElseIf Varroot(index) = 13 Then
                                    res.Date = DataString.Substring(i + indextemp, 4)
                                    indextemp = indextemp + 4
                                ElseIf Varroot(index) = 25 Then
                                    indextemp = indextemp + 4 ' hazfe tarif shod
                                ElseIf Varroot(index) = 37 Then
                                    res.RRN = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp, 24)))
                                    indextemp = indextemp + 24
                                ElseIf Varroot(index) = 38 Then
                                    res.TraceNumber = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp, 12)))
                                    indextemp = indextemp + 12
                                ElseIf Varroot(index) = 39 Then

                                    res.ResponseCode = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp, 4)))
                                    If res.ResponseCode = 15 Or res.ResponseCode = 17 Then
                                        Exit For
                                    End If
                                    indextemp = indextemp + 4
                                ElseIf Varroot(index) = 41 Then
                                    res.TerminalID = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp, 16)))
                                    indextemp = indextemp + 16
                                ElseIf Varroot(index) = 43 Then
                                    res.TerminalID = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp, 16)))
                                    indextemp = indextemp + 16
                                ElseIf Varroot(index) = 46 Or Varroot(index) = 44 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    If ehtemalItem = 42 Then
                                        res.Date_Fa = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, 20).Replace("0000000000000000", ""))) + _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4 + 20 + 6, 16).Replace("0000000000", ""))).Substring(0, 4)
                                        res.DateAndTime = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, ehtemalItem)))

                                    ElseIf ehtemalItem = 28 Then
                                        res.CardNumber = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, ehtemalItem)))
                                    End If
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 47 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    If ehtemalItem = 128 Then
                                        res.CardNumberFull = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, ehtemalItem)))
                                    End If
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 48 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 49 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    indextemp = indextemp + 4
                                ElseIf Varroot(index) = 54 Or Varroot(index) = 45 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    res.Amount = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, ehtemalItem)))
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 60 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 61 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 62 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    res.CardNumber = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, ehtemalItem)))
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 63 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    res.CardNumberFull = _encodingASCII.GetString(ASCIItoHex(DataString.Substring(i + indextemp + 4, ehtemalItem)))
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 56 Then
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    indextemp = indextemp + ehtemalItem + 4
                                ElseIf Varroot(index) = 64 Then
                                    Exit For
                                Else
                                    Dim ehtemalItem As Integer = CInt(DataString.Substring(i + indextemp, 4) * 2)
                                    indextemp = indextemp + ehtemalItem + 4
                                End If
                            Catch ex As Exception
                                ex.Source = "Index : " + DataString
                                DataProcessor.DetailsException(ex, False)
                                res.ResponseCode = -1
                                Exit For
                            End Try
                        Next
                        Exit For
                    End If
                End If
            Next
            If res.Amount = 0 AndAlso res.AffectedAmount > 0 Then
                res.Amount = res.AffectedAmount
            ElseIf res.AffectedAmount = 0 AndAlso res.Amount > 0 Then
                res.AffectedAmount = res.Amount
            End If
            Dim ResCodeIndex As Integer = ResCodeList.FindIndex(Function(item) item.ResCode = res.ResponseCode)

            If ResCodeIndex > -1 Then
                res.ResponseFa = ResCodeList.Item(ResCodeIndex).ResCodeFa
                res.ResponseEn = ResCodeList.Item(ResCodeIndex).ResCodeEn
            Else
                If res.ResponseCode = -1 Then
                    res.ResponseFa = "در دریافت جواب از پوز خطای یافت شده است"
                    res.ResponseEn = "FailureReceiptResponse"
                Else
                    res.ResponseFa = "خرید ناموفق بود"
                    res.ResponseEn = "FailureReceiptResponse"
                End If

            End If
        Catch ex As Exception
            res.ResponseCode = 100
            res.ResponseFa = "ارسال مجدد درخواست"
            res.ResponseEn = "FailureReceiptResponse"
            Dim s As String = ""
            Try
                If Not DataByteArray Is Nothing Then
                    For index As Integer = 0 To DataByteArray.Length - 1
                        s = s & DataByteArray(index) & ","
                    Next
                End If

            Catch ex1 As Exception

            End Try
            ex.Source = "Raw Data: " + DataString + " => ByteArray: " + s

            DataProcessor.DetailsException(ex, False)
        End Try

        Return res

    End Function


#End Region

End Class

End Namespace
