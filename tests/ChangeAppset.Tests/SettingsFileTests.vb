Public Class SettingsFileTests
    <Fact>
    Public Sub WrappedSettingsFileUnwrapsByteForByte()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim data As Byte() = {0, 1, 2, 250, 255, 77, 0, 9}
        File.WriteAllBytes(Path.Combine(dir, "AppSett.mdb"), data)
        Using editor As New Global.ChangeAppset.ChangeAppset1()
            editor.BuildTelsarexFormatFile(Path.Combine(dir, "AppSett.mdb"), Path.Combine(dir, "Appett.ASI"))
            editor.DeleteOriginalFile(Path.Combine(dir, "AppSett.mdb"))
            Assert.Equal(data.Length + 2, File.ReadAllBytes(Path.Combine(dir, "Appett.ASI")).Length)
            editor.ReverseFile(Path.Combine(dir, "Appett.ASI"), Path.Combine(dir, "AppSett.mdb"))
        End Using
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(dir, "AppSett.mdb")))
        Directory.Delete(dir, True)
    End Sub
End Class
