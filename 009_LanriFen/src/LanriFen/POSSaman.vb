' Holds the state for a point-of-sale terminal reached over a serial port and builds it in the
' constructor. The constructor first fills a lookup table pairing each function code with a
' description and, where there is one, a response-error text. It then opens nothing but configures
' a serial port at 19200 baud with 8 data bits, no parity, one stop bit and no handshaking. The
' port is declared WithEvents so that handlers elsewhere in the partial class can receive its
' events. The purchase ID, verification flag, barcode and QR flag passed in are stored for later
' use.
Imports System.IO.Ports

Namespace LanriFen
Partial Public Class POSSaman
    Private WithEvents SamanPort As SerialPort
    Private _portName As POSSaman._PortType
    Private _lastResponse As POS.POS.POSResponseData
    Private _lastCommand As String = ""
    Private _protocolTable As List(Of ProtocolItem)
    Private _logList As List(Of LogObject) = New List(Of LogObject)
    Private _encoding_UTF8 As Text.Encoding
    Private _encoding_ASCII As Text.Encoding
    ''' <summary>
    ''' Order matters: the entry at index i pairs with _functionCodeDesc(i) and _responseErrors(i),
    ''' so index 13 holds code 79 rather than 14.
    ''' </summary>
    Private _functionCodeList As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 13, 79, 14, 20, 26, 35, 27, 28, 30, 33, 34, 63, 43, 38, 51, 55, 57, 58, 61, 68, 69, 75, 78, 80, 84, 91, 92, 96, 97, 98, 99, 105}
    Private _functionCodeDesc As String() = {"", "", "", "", "", "", "", "", "", "", "",
                                             "", "", "", "", "", "", "", "", "", "", "",
                                             "", "", "", "", "", "", "", "", "", "", "",
                                             "", "", "", "", "", "", "", "", "", "", ""}
    Private _responseErrors As String() = {"", "", "", "", "", "", "", "", "", "", "",
                                           "", "", "", "", "", "", "", "", "", "", ""}
    Public Event POSResponse As POSResponseEventHandler
    Public Event POSWaitforAck As POSWaitforAckEventHandler
    Private _LastCMD As String
    Private _ProtocolPack As Byte() = {&H23, &HAB, &HE1, &H82, &HCA, &HB5, &H64, &H7D}
    Private _clientIP As Net.EndPoint
    Private _socket As Net.Sockets.Socket
    Public WaitVal As Boolean = False
    Public Ack As Boolean
    Public Ack_Result As String
    Dim CMD_Dispose As Boolean = False
    Dim POSPurchaseID As String
    Public NewVerification As Boolean
    Public Barcode As String
    Public Line_QR As Boolean
    Private _waitForRead As Boolean
    Private _readCounter As Integer

    Public Sub New(ByVal _COMName As String, ByVal _PurchaseID As String, ByVal _NewVerification As Boolean, ByVal _Barcode As String, ByVal _Line_QR As Boolean)

        _encoding_UTF8 = Text.Encoding.GetEncoding(65001)
        _encoding_ASCII = Text.Encoding.GetEncoding("ASCII")
        _protocolTable = New List(Of ProtocolItem)

        ' This relies on _functionCodeDesc having at least as many entries as _functionCodeList;
        ' both have 44.
        For i As Integer = 0 To _functionCodeList.Length - 1
            Dim ProtocolItem As New ProtocolItem
            ProtocolItem.FunctionCode = _functionCodeList(i)
            ProtocolItem.Description = _functionCodeDesc(i)

            ' _responseErrors has only 22 entries, so from index 22 (code 34) onward
            ' ResponseErrors is left unset.
            If _responseErrors.Length > i Then
                ProtocolItem.ResponseErrors = _responseErrors(i)
            End If

            _protocolTable.Add(ProtocolItem)
        Next

        _lastResponse = New POS.POS.POSResponseData
        If IsNothing(Me.SamanPort) = False AndAlso Me.SamanPort.IsOpen Then
            Me.SamanPort.Close()
        End If
        Me.SamanPort = New SerialPort(_COMName, 19200, Parity.None, 8, StopBits.One)

        ' Timeouts are in milliseconds: a write fails after 1 second and a read after 2 seconds
        ' with a TimeoutException.
        Me.SamanPort.WriteTimeout = 1000
        Me.SamanPort.ReadTimeout = 2000
        Me.SamanPort.ReadBufferSize = 1000
        Me.SamanPort.RtsEnable = False
        Me.SamanPort.DtrEnable = False
        Me.SamanPort.Handshake = Handshake.None
        Me._portName = _PortType.Serial
        POSPurchaseID = _PurchaseID
        NewVerification = _NewVerification
        Barcode = _Barcode
        Line_QR = _Line_QR
    End Sub
End Class

End Namespace
