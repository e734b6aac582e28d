' Stand-in for the USB copy-protection dongle's library (GreenLock), which can't be had here.
' It has only the members 007_Lock calls, and no dongle is ever present: InitLock answers with
' an error code, and every other call fails as it would without a dongle.
Public Class GreenLock
    ''' <summary>The error code InitLock gives when no dongle answers on any port.</summary>
    Public Const DongleNotFound As Integer = 1

    Public Shared Function InitLock(ByVal MasterPassword As String) As Integer
        Return DongleNotFound
    End Function

    Public Shared Function GetDongleName() As String
        Throw New InvalidOperationException("No dongle found")
    End Function

    Public Shared Sub SetKeys(ByVal Key1 As Byte(), ByVal Key2 As Byte())
        Throw New InvalidOperationException("No dongle found")
    End Sub

    Public Shared Function EncryptData(ByVal Data As Byte()) As String
        Throw New InvalidOperationException("No dongle found")
    End Function

    Public Shared Function DecryptData(ByVal Data As String) As Byte()
        Throw New InvalidOperationException("No dongle found")
    End Function

    Public Shared Sub WriteByteToMem(ByVal Address As Integer, ByVal Value As Byte)
        Throw New InvalidOperationException("No dongle found")
    End Sub

    Public Shared Function ReadByteFromMem(ByVal Address As Integer) As Byte
        Throw New InvalidOperationException("No dongle found")
    End Function
End Class
