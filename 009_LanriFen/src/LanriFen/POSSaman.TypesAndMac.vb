Imports System.Threading
Imports System.Security.Cryptography
Imports System.Net.Sockets
Imports System.IO.Ports
Imports LanriFen.POS
Namespace LanriFen
Partial Public Class POSSaman
    Private serialData As String
    Private WithEvents DKPC_COM_PORT As IO.Ports.SerialPort
    Private LanSocket As Socket

    Public Enum _PortType
        Serial = 0
        LAN = 1
    End Enum

    Public Shared Function CalculateMAC(ByVal mpk() As Byte, ByVal message() As Byte) As Byte()
        Dim tempresult() As Byte
        Dim TempOutBlock() As Byte = Nothing
        Dim tmpdestenc As System.Security.Cryptography.DESCryptoServiceProvider
        Try

            tmpdestenc = New System.Security.Cryptography.DESCryptoServiceProvider
            tmpdestenc.Padding = System.Security.Cryptography.PaddingMode.Zeros
            tmpdestenc.Key = mpk
            tmpdestenc.IV = New Byte(7) {0, 0, 0, 0, 0, 0, 0, 0}
            tmpdestenc.Mode = System.Security.Cryptography.CipherMode.CBC
            tempresult = tmpdestenc.CreateEncryptor(mpk, New Byte(7) {0, 0, 0, 0, 0, 0, 0, 0}).TransformFinalBlock(message, 0, message.Length)
            ReDim TempOutBlock(7)
            Array.Copy(tempresult, CInt((tempresult.Length / 8 - 1) * 8), TempOutBlock, 0, 8)
            Return TempOutBlock
        Catch ex As Exception
            ex.Source = "CalculateMAC"
            MessageBox(ex, True)
            Return TempOutBlock
        End Try
    End Function
    Private Function ByteArrayToStr(ByVal bBytesAC() As Byte, ByVal iMaxLength As Integer) As String
        Dim sb As New System.Text.StringBuilder(bBytesAC.Length * 2)
        Try

            For i As Integer = 0 To iMaxLength - 1
                If Hex(bBytesAC(i)).Length = 1 Then
                    sb.Append("0" & Hex(bBytesAC(i)))
                Else
                    sb.Append(Hex(bBytesAC(i)))
                End If
            Next
        Catch ex As Exception
            ex.Source = "ByteArrayToStr"
            MessageBox(ex, True)
        End Try
        Return sb.ToString
    End Function


    Private Structure SamanInfoType
        Dim Info1 As String
        Dim Info2 As String
    End Structure
    Private Structure SamanResponseType
        Dim ResponseCode As Int32
        Dim ResponseFa As String
        Dim ResponseEn As String
    End Structure
    Private Structure SamanRespLineType
        Dim Type As String
        Dim Length As String

    End Structure
    Public Delegate Sub POSResponseEventHandler(ByVal theSamanData As POS.POS.POSResponseData)
    Public Delegate Sub POSWaitforAckEventHandler(ByVal theSamanData As POS.POS.POSResponseData)
    Private theWaitLock As Boolean
    Private ReadOnly theWaitSync As New Object
    Private Sub waitThread()
        Dim k As Integer = 0
        Do
            Thread.Sleep(200)
            If serialData <> "" Then
                Exit Do
            End If
            k = k + 1
        Loop While k <= 5
        Dim aResponse As New POS.POS.POSResponseData
        aResponse.ResponseCode = 100
        aResponse.ResponseFa = "عدم پاسخگویی"
        aResponse.ResponseEn = "No Response from terminal"
        Dim doRaise As Boolean = False
        SyncLock theWaitSync
            If Not theWaitLock Then
                theWaitLock = True
                doRaise = True
            End If
        End SyncLock
        If doRaise Then
            RaiseEvent POSResponse(aResponse)
        End If
    End Sub


    Private Sub DKPC_COM_PORT_ErrorReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles DKPC_COM_PORT.ErrorReceived
        Dim aResponse As New POS.POS.POSResponseData
        aResponse.ResponseCode = 100
        aResponse.ResponseFa = e.EventType.ToString
        aResponse.ResponseEn = "Serial port error: " & e.EventType.ToString
        Dim doRaise As Boolean = False
        SyncLock theWaitSync
            If Not theWaitLock Then
                theWaitLock = True
                doRaise = True
            End If
        End SyncLock
        If doRaise Then
            RaiseEvent POSResponse(aResponse)
        End If
    End Sub

    Public Sub PortClose()
        Try
            If PortType = _PortType.LAN Then
                LanSocket.Close()
                LanSocket.Dispose()
            Else
                DKPC_COM_PORT.Close()
                DKPC_COM_PORT.Dispose()
            End If

        Catch ex As Exception
            ex.Source = "SamanClose"
            MessageBox(ex, False)
        End Try
    End Sub
End Class
End Namespace
