' Maintains a TCP client connection to one fixed IPv4 endpoint, sends byte packets over it and
' reads replies on a background thread that reports them through events. Run opens a fresh socket,
' waits up to 3 seconds to connect and starts ConnThread. Send reconnects with a 5-second wait if
' the socket is not connected, and restarts the reader thread if none is running. ConnThread
' closes the socket after the first block it reads, so the following Send has to reconnect. The
' methods and the reader thread share ClientSocket and the Abort flag. Failures are logged through
' KioskModule.LogError and returned as False rather than thrown.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Namespace LanriFen
Public Class EthernetInterface
    Dim RemoteEndPoint As System.Net.EndPoint
    Dim SenderPort As Integer
    Dim Listener As System.Threading.Thread
    Dim ClientSocket As System.Net.Sockets.Socket
    Dim ConnSocket As System.Threading.Thread
    Dim ConnectionKeepAlive As Boolean
    ''' <summary>
    ''' Each instance has its own Abort flag. True lets the receive loop in
    ''' ConnThread run, and False ends it.
    ''' </summary>
    Dim Abort As Boolean = False
    ''' <summary>
    ''' Raised on the reader thread, so handlers run there. The array is the whole receive buffer:
    ''' bytes after the received data are zero, and the received count is not passed.
    ''' </summary>
    Public Event DataRecieved(ByVal SenderIP As String, ByVal SenderPort As Integer, ByVal dataPcket() As Byte)
    Public Event ClientDisconnected(ByVal ClientIP As String, ByVal _port As String)
    Public Sub New(ByVal IPAdd As String, ByVal port As Integer)
        'Set KeepAlive
        ConnectionKeepAlive = False
        ' Assigned before the address is parsed, so it keeps its value even if parsing fails.
        SenderPort = port
        Try
            Dim IPAddress(3) As Byte

            IPAddress(0) = CByte(IPAdd.Split(".")(0))
            IPAddress(1) = CByte(IPAdd.Split(".")(1))
            IPAddress(2) = CByte(IPAdd.Split(".")(2))
            IPAddress(3) = CByte(IPAdd.Split(".")(3))
            'Set RemoteEndPoint
            RemoteEndPoint = New System.Net.IPEndPoint(New System.Net.IPAddress(IPAddress), port)
        Catch ex As Exception
            ex.Source = "EthernetInterface -> New -> "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    Public Function Run()
        Try
            ' Set before the reader starts so that its While condition is already True when
            ' ConnThread begins.
            Abort = True
            'If Connection Opeas Presiously, Then Close it
            If ClientSocket IsNot Nothing Then
                If ClientSocket.Connected Then ClientSocket.Close()
            End If


            ClientSocket = New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

            Dim conTimeout As Integer = 3000

            Dim result As IAsyncResult = ClientSocket.BeginConnect(RemoteEndPoint, Nothing, Nothing)
            ' Waiting on the BeginConnect handle puts a 3000 ms limit on the connect. On timeout
            ' the socket is closed and the thrown exception lands in the Catch, so Run returns
            ' False.
            Dim success As Boolean = result.AsyncWaitHandle.WaitOne(conTimeout, True)
            If Not success Then
                ClientSocket.Close()
                Throw New ApplicationException("Failed to connect server.")
            End If
            ' A refused or failed connect shows up here as an exception, which also makes Run
            ' return False.
            ClientSocket.EndConnect(result)

            ConnSocket = New Thread(AddressOf ConnThread)
            ConnSocket.Start()
            Return True
        Catch ex As Exception
            ex.Source = "EthernetInterface -> Run"
            KioskModule.LogError(ex, False)
            Return False
        End Try
    End Function
    Public Function Send(ByVal PacketToSend() As Byte, Optional ByVal _size As Integer = 0)
        Dim send_ As Integer
        Try
            ' Taken after ConnThread has closed the socket following a reply. If Run was never
            ' called, ClientSocket is Nothing, the check throws, and Send returns False.
            If ClientSocket.Connected = False Then
                ClientSocket = New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)


                Dim conTimeout As Integer = 5000

                Dim result As IAsyncResult = ClientSocket.BeginConnect(RemoteEndPoint, Nothing, Nothing)
                Dim success As Boolean = result.AsyncWaitHandle.WaitOne(conTimeout, True)
                If Not success Then
                    ClientSocket.Close()
                    Throw New ApplicationException("Failed to connect server.")
                End If
                ClientSocket.EndConnect(result)
                Abort = True
                ' A new reader starts only when none is alive, so two threads never loop over the
                ' same socket.
                If ConnSocket Is Nothing OrElse Not ConnSocket.IsAlive Then
                    ConnSocket = New Thread(AddressOf ConnThread)
                    ConnSocket.Start()
                End If
            End If
            ' With _size 0 the whole array is sent; otherwise only its first _size bytes are sent.
            If _size = 0 Then
                send_ = ClientSocket.Send(PacketToSend, PacketToSend.Length, SocketFlags.None)
            Else
                send_ = ClientSocket.Send(PacketToSend, _size, SocketFlags.None)
            End If

            ' The result is True whatever byte count Socket.Send reported.
            Return True
        Catch ex As Exception
            ex.Source = "EthernetInterface -> SendData"
            KioskModule.LogError(ex, False)
            Return False
        End Try

    End Function
    Private Sub ConnThread()
        Try

            ' Sized once, when the thread starts, from the socket's receive buffer size.
            Dim ReciveBuffer(ClientSocket.ReceiveBufferSize - 1) As Byte

            While Abort
                Try
                    If ClientSocket.Connected = False Then
                        Abort = False
                        RaiseEvent ClientDisconnected(RemoteEndPoint.ToString().Split(":")(0), SenderPort)

                        Threading.Thread.Sleep(100)
                    Else
                        If ClientSocket.Available <> 0 Then
                            ' If more than 500 bytes are already waiting, the 100 ms pause lets
                            ' more of the reply arrive before the single Receive.
                            If ClientSocket.Available > 500 Then
                                Thread.Sleep(100)
                            End If
                            Array.Clear(ReciveBuffer, 0, ReciveBuffer.Length)
                            ClientSocket.Receive(ReciveBuffer, ReciveBuffer.Length, SocketFlags.None)

                            RaiseEvent DataRecieved(ClientSocket.RemoteEndPoint.ToString().Split(":")(0), SenderPort, ReciveBuffer)

                            ' Closing here makes the next iteration see Connected = False. The
                            ' thread then ends through the disconnect branch.
                            ClientSocket.Close()
                        End If
                    End If
                Catch ex As Exception
                    Abort = False
                    ' Any exception ends the loop. An exception with this message is not logged.
                    If Not ex.Message = "The socket has not been placed in a listening state." Then
                        KioskModule.LogError(ex, False)
                    End If
                End Try

            End While
        Catch ex As Exception
            ex.Source = "EthernetInterface -> ConnThread"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    Public Sub Dispose()
        Try
            ' Clearing the flag lets the reader leave its loop at its next check. The 200 ms pause
            ' gives it time to do so before the socket is closed.
            Abort = False
            Threading.Thread.Sleep(200)
            ClientSocket.Close()
            If ConnSocket IsNot Nothing Then
                ' If the reader is still alive one second later, it is aborted.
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
                ex.Source = "EthernetInterface -> Dispose"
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
