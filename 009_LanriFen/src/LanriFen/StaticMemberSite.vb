Namespace LanriFen

''' <summary>
''' The kiosk's site record as the start checks it: its screen, the pages its access flags
''' switch on, its payment interface and language, this machine's identity, and the licence key
''' file that the start keeps beside the program and in the registry.
''' </summary>
Public NotInheritable Class StaticMemberSite

    Public Enum screenCodeList
        HD
        Full_HD
        Vertical_HD
    End Enum

    Public Enum PaymentInterfaceType
        None
        Sadad
    End Enum

    Public Structure SiteOrder
        ''' <summary>
        ''' The system id this machine wrote to Enabled.txt at its last start.
        ''' </summary>
        Public Enabled As String
        Public theScreenCode As screenCodeList
        Public FixedScale As Boolean
        ''' <summary>
        ''' One bit a checkout page (screens); none set ends the start.
        ''' </summary>
        Public AccessFlags As Integer
        Public IsEnglishLanguage As Boolean
        Public PaymentInterfaceCode As PaymentInterfaceType
    End Structure

    Public Class SystemInfo
        Public BaseBoardId As String
        Public SystemId As String
        ''' <summary>
        ''' The processor's family and level joined by ":".
        ''' </summary>
        Public CpuInfo As String
    End Class

    Public Shared Order As SiteOrder
    Public Shared SysInfo As SystemInfo
    ''' <summary>
    ''' The checkout pages in the order of their access bits.
    ''' </summary>
    Public Shared ReadOnly screens As String() = {"PhonePage", "MelliCodePage", "BoneCodePage", "GuestNumberPage", "TableNumberPage", "DeliveryPage", "PayBillPage"}
    Public Shared ipAddress As String = GetIpAddress()
    Public Shared intervalCache As String = ""

    Private Const RegistryKeyName As String = "Software\LanriFen"

    ''' <summary>
    ''' Makes sure the licence key file exists in the program's folder, empty until the key the
    ''' seller gives is written into it.
    ''' </summary>
    Public Shared Sub CreateKey(ByVal folder As String, ByVal keyFile As String)
        Try
            IO.Directory.CreateDirectory(folder)
            If Not IO.File.Exists(keyFile) Then
                IO.File.WriteAllText(keyFile, "")
            End If
        Catch ex As Exception
            ex.Source = "CreateKey"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the key file's text into the current user's registry (Software\LanriFen, Key).
    ''' </summary>
    Public Shared Sub WriteValueIntoReg(ByVal keyFile As String)
        Try
            Dim keyText As String = If(IO.File.Exists(keyFile), IO.File.ReadAllText(keyFile).Trim(), "")
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegistryKeyName)
                key.SetValue("Key", keyText)
            End Using
        Catch ex As Exception
            ex.Source = "WriteValueIntoReg"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    Private Shared Function GetIpAddress() As String
        Try
            For Each address As Net.IPAddress In Net.Dns.GetHostAddresses(Net.Dns.GetHostName())
                If address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return address.ToString()
            Next
        Catch ex As Exception
        End Try
        Return "127.0.0.1"
    End Function

End Class

End Namespace
