Imports System.Management
Imports LanriFen

Namespace A

    Partial Class KioskData

        ''' <summary>
        ''' This machine's identity: the main board's serial number, the product UUID and the
        ''' processor's family and level. WMI errors are left to the caller.
        ''' </summary>
        Public Shared Function GetBaseBoardAndCpu() As StaticMemberSite.SystemInfo
            Dim info As New StaticMemberSite.SystemInfo
            For Each board As ManagementObject In New ManagementObjectSearcher("SELECT SerialNumber FROM Win32_BaseBoard").Get()
                info.BaseBoardId = CStr(board("SerialNumber"))
            Next
            For Each product As ManagementObject In New ManagementObjectSearcher("SELECT UUID FROM Win32_ComputerSystemProduct").Get()
                info.SystemId = CStr(product("UUID"))
            Next
            For Each cpu As ManagementObject In New ManagementObjectSearcher("SELECT Family, Level FROM Win32_Processor").Get()
                info.CpuInfo = CStr(cpu("Family")) & ":" & CStr(cpu("Level"))
            Next
            Return info
        End Function

        ''' <summary>
        ''' Sends a request path to the kiosk server (SettingItems.ActiveServerUrl, or the backup
        ''' server when useBackup is set) and returns its answer. Returns Nothing with the error text
        ''' set when the server cannot be reached or refuses.
        ''' </summary>
        Public Shared Function SendReq(ByVal path As String, ByVal useBackup As Boolean, ByVal timeoutSeconds As Integer) As String
            Try
                KioskModule.ErrorText = ""
                Dim server As String = If(useBackup, SettingItems.ActiveBackupServerUrl, SettingItems.ActiveServerUrl)
                Dim request As Net.HttpWebRequest = CType(Net.WebRequest.Create(server & path), Net.HttpWebRequest)
                request.Timeout = timeoutSeconds * 1000
                Using response As Net.WebResponse = request.GetResponse()
                    Using reader As New IO.StreamReader(response.GetResponseStream())
                        Return reader.ReadToEnd()
                    End Using
                End Using
            Catch ex As Exception
                ex.Source = "SendReq " & path
                KioskModule.LogError(ex, False)
                KioskModule.ErrorText = ex.Message
                Return Nothing
            End Try
        End Function

    End Class
End Namespace
