Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceProcess
Imports System.Text
Imports System.Threading
Imports App.DatabaseConfig

Namespace AldaNix
    ''' <summary>
    ''' The service's start and stop, and the small members RunSyncCycle calls.
    ''' </summary>
    Partial Public Class AldaNix

        ''' <summary>
        ''' Set by OnStop. RunSyncCycle ends after the cycle under way.
        ''' </summary>
        Private AllStop As Boolean
        Private SyncThread As Thread

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            Me.ServiceName = "AldaNix"
        End Sub

        ' The main entry point for the process
        <MTAThread()>
        Shared Sub Main()
            Dim ServicesToRun() As ServiceBase
            ServicesToRun = New ServiceBase() {New AldaNix}
            ServiceBase.Run(ServicesToRun)
        End Sub

        ''' <summary>
        ''' Loads the settings and the store's records, which runs the trial and lock check, takes the
        ''' REST server from My.Settings, and runs RunSyncCycle on its own thread. A failed load ends
        ''' the start with the loader's message, and nothing is synced.
        ''' </summary>
        Protected Overrides Sub OnStart(ByVal args() As String)
            DatabaseSettingsLoader.ConnectionString = My.Settings.SettingsConnectionString
            If Not DatabaseSettingsLoader.TryLoadSettings() OrElse Not DatabaseSettingsLoader.LoadRecords() Then
                Throw New Exception(DatabaseSettingsLoader.ErrorMessage)
            End If
            DatabaseSettingsLoader.Options.BaseUrl = My.Settings.BaseUrl
            DatabaseSettingsLoader.Options.ApiUser = My.Settings.ApiUser
            DatabaseSettingsLoader.Options.ApiPassword = My.Settings.ApiPassword
            DatabaseSettingsLoader.Options.SleepTime = My.Settings.SleepTime
            DatabaseSettingsLoader.Options.StopSending = My.Settings.StopSending
            SyncThread = New Thread(AddressOf RunSyncCycle)
            SyncThread.Start()
        End Sub

        Protected Overrides Sub OnStop()
            AllStop = True
        End Sub

        Private Function CheckInternet() As Boolean
            Return NetworkInterface.GetIsNetworkAvailable()
        End Function

        ''' <summary>
        ''' Accepts every server certificate.
        ''' </summary>
        Private Function ValidateRemoteCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
            Return True
        End Function

        Private Sub SetBasicAuthHeader(ByVal request As WebRequest, ByVal userName As String, ByVal userPassword As String)
            request.Headers(HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(userName & ":" & userPassword))
        End Sub
    End Class
End Namespace
