''' <summary>
''' Where the terminal stand-in (stubs/PosTerminal, started by stubs/start.sh) is: TCP
''' 127.0.0.1:18082, the serial line stubs/.ttyPOS0, and the file where it keeps what it receives.
''' </summary>
Friend Module Terminal
    Friend Const IP As String = "127.0.0.1"
    Friend Const Port As Integer = 18082
    Friend ReadOnly Root As String = FindRoot()
    Friend ReadOnly SerialLine As String = Path.Combine(Root, "stubs", ".ttyPOS0")

    Private Function FindRoot() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(d.FullName, "App.sln"))
            d = d.Parent
        End While
        Return d.FullName
    End Function

    ''' <summary>
    ''' The frames the terminal has received, a line each ("time link frame").
    ''' </summary>
    Friend Function Received() As String()
        Dim FileName As String = Path.Combine(Root, "stubs", ".PosTerminal.received")
        Return If(File.Exists(FileName), File.ReadAllLines(FileName), New String() {})
    End Function

    ''' <summary>
    ''' The first line after the first Skip lines that holds Text, waiting up to 5 s for it.
    ''' </summary>
    Friend Function ReceivedWith(ByVal Skip As Integer, ByVal Text As String) As String
        For i As Integer = 1 To 50
            Dim Found As String = Received().Skip(Skip).FirstOrDefault(Function(l) l.Contains(Text))
            If Found IsNot Nothing Then Return Found
            Thread.Sleep(100)
        Next
        Return ""
    End Function
End Module
