Public Class LockTests
    <Fact>
    Public Sub SettingsFileUnwrapsToTheBytesItWasWrappedFrom()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim data As Byte() = {0, 1, 2, 250, 255, 77, 0}
        File.WriteAllBytes(Path.Combine(dir, "AppSett.mdb"), data)

        Lock.BuildTelsarexFormatFile(Path.Combine(dir, "AppSett.mdb"), Path.Combine(dir, "Appett.ASI"))
        Lock.DeleteOriginalFile(Path.Combine(dir, "AppSett.mdb"))
        Assert.Equal(data.Length + 2, File.ReadAllBytes(Path.Combine(dir, "Appett.ASI")).Length)
        Lock.ReverseFile(Path.Combine(dir, "Appett.ASI"), Path.Combine(dir, "AppSett.mdb"))

        Assert.Equal(data, File.ReadAllBytes(Path.Combine(dir, "AppSett.mdb")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub WithoutADongleTheLockCheckFails()
        Using service As New Lock.Service1()
            Assert.False(service.CheckForLock())
        End Using
    End Sub
End Class
