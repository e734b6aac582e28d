''' <summary>
''' The service's start, as the README starts it: under mono-service, on a clean install.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub AStartWhoseSettingsCannotBeLoadedEndsWithoutSyncing()
        ' A copy of the service's folder, so that its error log is this test's own.
        Dim built As String = AppDomain.CurrentDomain.BaseDirectory
        Dim folder As String = Path.Combine(Path.GetTempPath(), "aldanix-start-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        For Each name As String In {"AldaNix.exe", "AldaNix.exe.config", "Newtonsoft.Json.dll"}
            File.Copy(Path.Combine(built, name), Path.Combine(folder, name))
        Next
        Dim start As New ProcessStartInfo("mono-service", "--debug -l:" & Path.Combine(folder, "lock") & " -d:" & folder & " AldaNix.exe") With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Using service As Process = Process.Start(start)
            ' The loader's settings file is an Access file, which this machine cannot open: the start
            ' ends there, before the store's records, the trial and lock check and the sync thread.
            Assert.True(service.WaitForExit(60000), "the service went on past a failed settings load")
        End Using
        ' The loader's own log line, in error.txt beside the service.
        Assert.Contains("OleDb", File.ReadAllText(Path.Combine(folder, "error.txt")))
        Directory.Delete(folder, True)
    End Sub
End Class
