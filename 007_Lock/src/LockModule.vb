Imports System.IO

' The service's globals, and the settings-file helpers as 004's ChangeAppset has them.
Module LockModule
    Public TxtFilePath, AppPath, Connstr, msg As String
    Public SQLServerComputerName, SQLServerInstanceName, SQLServerUsername, SQLServerPassword, DatabaseName As String

    Public Sub ReverseFile(ByVal convertedFileAddress As String, ByVal originalFileAddress As String)
        If FileIO.FileSystem.FileExists(convertedFileAddress) Then
            Dim FS As New FileStream(convertedFileAddress, FileMode.Open)
            Dim FSO As New FileStream(originalFileAddress, FileMode.Create)
            Dim fss(FS.Length - 1) As Byte
            Dim fs1 As Integer = FS.Read(fss, 0, FS.Length)
            FS.Close()
            FSO.Write(fss, 1, CInt(fss.Length - 2))
            FSO.Flush()
            FSO.Close()
        End If
    End Sub

    Public Sub DeleteOriginalFile(ByVal FileAddress As String)
        If FileIO.FileSystem.FileExists(FileAddress) Then
            FileIO.FileSystem.DeleteFile(FileAddress)
        End If
    End Sub

    Public Sub BuildTelsarexFormatFile(ByVal originalFileAddress As String, ByVal ConvertedFileName As String)
        If FileIO.FileSystem.FileExists(originalFileAddress) Then
            Dim FS As New FileStream(originalFileAddress, FileMode.Open)
            Dim FSO As New FileStream(ConvertedFileName, FileMode.Create)
            Dim fss(FS.Length + 1) As Byte
            fss(0) = 71
            fss(1) = 85
            Dim fs1 As Integer = FS.Read(fss, 1, FS.Length)
            FS.Close()
            FSO.Write(fss, 0, fss.Length)
            FSO.Flush()
            FSO.Close()
        End If
    End Sub
End Module
