' Keeps a persistent TCP client connection to one fixed IPv4 endpoint, sends packets and raises an
' event for each block the background reader receives. Before a new socket replaces the old one,
' Run and Send call StopReader, which clears the Abort flag and joins the reader thread. Only then
' are the socket and thread replaced. Unlike EthernetInterface, the reader leaves the socket open
' after receiving, so it keeps reading until the connection drops or an error occurs. Run and Send
' report failures only by returning False. Errors in the constructor, the reader and Dispose are
' logged through KioskModule.LogError.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Namespace LanriFen
Public Class EthernetInterface_POS
    Dim ServerSocket As System.Net.Sockets.TcpListener
    Dim RemoteEndPoint As System.Net.EndPoint
    Dim SenderPort As Integer
    Dim Listener As System.Threading.Thread
    Dim ClientSocket As System.Net.Sockets.Socket
    Dim ConnSocket As System.Threading.Thread
    Dim ConnectionKeepAlive As Boolean
    ''' <summary>
    ''' Each instance has its own flag. True keeps ConnThread reading and False stops it.
    ''' </summary>
    Dim Abort As Boolean = False
    Public Event DataRecieved(ByVal SenderIP As String, ByVal SenderPort As Integer, ByVal dataPcket() As Byte)
    Public Event ClientDisconnected(ByVal ClientIP As String, ByVal _port As String)
    ''' <summary>
    ''' Both fields are set only after the address parses, so a bad address leaves SenderPort at 0
    ''' and RemoteEndPoint Nothing.
    ''' </summary>
    Public Sub New(ByVal IPAdd As String, ByVal port As Integer)
        'Set KeepAlive
        ConnectionKeepAlive = False
        Try
            Dim IPAddress(3) As Byte

            IPAddress(0) = CByte(IPAdd.Split(".")(0))
            IPAddress(1) = CByte(IPAdd.Split(".")(1))
            IPAddress(2) = CByte(IPAdd.Split(".")(2))
            IPAddress(3) = CByte(IPAdd.Split(".")(3))
            'Set RemoteEndPoint
            RemoteEndPoint = New System.Net.IPEndPoint(New System.Net.IPAddress(IPAddress), port)
            SenderPort = port
        Catch ex As Exception
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    Public Function Run()
        Try
            ' The old reader has to finish before its socket is closed and replaced here.
            StopReader()
            ' Set only after StopReader returns, because StopReader sets it to False.
            Abort = True
            'If Connection Opeas Presiously, Then Close it
            If ClientSocket IsNot Nothing Then
                ClientSocket.Close()
            End If
            ClientSocket = New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            Dim conTimeout As Integer = 3000
            Dim result As IAsyncResult = ClientSocket.BeginConnect(RemoteEndPoint, Nothing, Nothing)
            ' Gives the connect a 3000 ms limit. A timeout closes the socket and throws, so Run
            ' returns False.
            Dim success As Boolean = result.AsyncWaitHandle.WaitOne(conTimeout, True)
            If Not success Then
                ClientSocket.Close()
                Throw New ApplicationException("Failed to connect server.")
            End If
            ClientSocket.EndConnect(result)
            ConnSocket = New Thread(AddressOf ConnThread)
            ConnSocket.Start()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub StopReader()
        Abort = False
        ' Join blocks until the reader's loop sees the cleared flag. It is skipped when the caller
        ' is the reader itself, for example a DataRecieved handler calling Send, because a thread
        ' joining itself would never return.
        If ConnSocket IsNot Nothing AndAlso ConnSocket.IsAlive AndAlso ConnSocket IsNot Thread.CurrentThread Then
            ConnSocket.Join()
        End If
    End Sub
    Public Function Send(ByVal PacketToSend() As Byte, Optional ByVal _size As Integer = 0)
        Dim send_ As Integer
        Try
            ' If Run was never called, ClientSocket is Nothing, the check throws, and Send returns
            ' False.
            If ClientSocket.Connected = False Then
                ' The reader must stop before the socket it reads from is closed.
                StopReader()
                ClientSocket.Close()
                ClientSocket = New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                Dim conTimeout As Integer = 5000

                Dim result As IAsyncResult = ClientSocket.BeginConnect(RemoteEndPoint, Nothing, Nothing)
                Dim success As Boolean = result.AsyncWaitHandle.WaitOne(conTimeout, True)
                If Not success Then
                    ClientSocket.Close()
                    Throw New ApplicationException("Failed to connect server.")
                End If
                ' Set again only after the connect wait succeeds. The new reader then runs on the
                ' new socket.
                Abort = True
                ConnSocket = New Thread(AddressOf ConnThread)
                ConnSocket.Start()
            End If
            ' With _size 0 the whole array is sent; otherwise only its first _size bytes are sent.
            If _size = 0 Then
                send_ = ClientSocket.Send(PacketToSend, PacketToSend.Length, SocketFlags.None)
            Else
                send_ = ClientSocket.Send(PacketToSend, _size, SocketFlags.None)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Private Sub ConnThread()
        ' Reused for every read and sized once from the socket's receive buffer size.
        Dim ReciveBuffer(ClientSocket.ReceiveBufferSize - 1) As Byte
        While Abort
            Try
                If ClientSocket.Connected = False Then
                    Abort = False
                    ' Abort is cleared first, so this fires once before the loop ends.
                    RaiseEvent ClientDisconnected(ClientSocket.RemoteEndPoint.ToString().Split(":")(0), SenderPort)
                    Threading.Thread.Sleep(100)
                Else
                    If ClientSocket.Available <> 0 Then
                        ' If more than 500 bytes are already waiting, the 100 ms pause lets more
                        ' of the reply arrive before the single Receive.
                        If ClientSocket.Available > 500 Then
                            Thread.Sleep(100)
                        End If
                        Array.Clear(ReciveBuffer, 0, ReciveBuffer.Length)
                        ' The buffer is cleared first, so handlers see zeros after the received
                        ' bytes. The socket stays open, so the loop goes on to read later blocks.
                        ClientSocket.Receive(ReciveBuffer, ReciveBuffer.Length, SocketFlags.None)
                        RaiseEvent DataRecieved(ClientSocket.RemoteEndPoint.ToString().Split(":")(0), SenderPort, ReciveBuffer)
                    End If
                End If
            Catch ex As Exception
                ' Any exception ends the loop. An exception with this message is not logged.
                Abort = False
                If Not ex.Message = "The socket has not been placed in a listening state." Then
                    KioskModule.LogError(ex, False)
                End If
            End Try
        End While
    End Sub
    Public Sub Dispose()
        Try
            ' Clearing the flag lets the reader exit at its next check. The pause comes before the
            ' socket is closed.
            Abort = False
            Threading.Thread.Sleep(200)
            ClientSocket.Close()
            If ConnSocket IsNot Nothing Then
                ' If the reader is still alive after another second, it is aborted.
                Threading.Thread.Sleep(1000)
                If ConnSocket.IsAlive Then
                    Try
                        ConnSocket.Abort()
                        ConnSocket = Nothing
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            If ex.Message <> "Thread is running or terminating; it cannot restart." Then
                KioskModule.LogError(ex, False)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' True only while the reader thread is alive.
    ''' </summary>
    ReadOnly Property IsRunning()
        Get
            If ConnSocket IsNot Nothing Then
                If ConnSocket.IsAlive Then Return True
                Return False
            Else
                Return False
            End If
        End Get
    End Property
End Class
End Namespace
