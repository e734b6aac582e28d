Namespace RenreNo
    ''' <summary>The caller-ID / pager device on a serial port: each text it sends is raised as DataRecieve1.</summary>
    Public Class SerialPort
        Private WithEvents Port As System.IO.Ports.SerialPort

        Public Event DataRecieve1(ByVal data As String)

        Public Sub New(ByVal portName As String)
            Port = New System.IO.Ports.SerialPort(portName)
        End Sub

        Public Function Open() As Boolean
            If Not Port.IsOpen Then Port.Open()
            Return Port.IsOpen
        End Function

        Private Sub Port_DataReceived(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles Port.DataReceived
            RaiseEvent DataRecieve1(Port.ReadExisting())
        End Sub
    End Class
End Namespace
