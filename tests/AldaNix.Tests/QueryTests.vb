Imports App.DatabaseConfig

''' <summary>
''' DatabaseSettingsLoader.ExecuteQuery, through which the sync cycle selects what it sends and writes
''' the returned ids back.
''' </summary>
<Collection("Database")>
Public Class QueryTests

    Public Sub New()
        DatabaseSettingsLoader.ConnectionString = Database.StandIn
    End Sub

    <Fact>
    Public Sub ExecuteQueryReadsATableAndWritesBack()
        Database.Execute("DELETE FROM Config WHERE Id = 2")
        Database.Execute("INSERT INTO Config (Id, PasswordCode) VALUES (2, @p0)", New Byte() {1, 2})
        Dim table As DataTable = DatabaseSettingsLoader.ExecuteQuery("SELECT PasswordCode FROM Config WHERE Id = 2", True)
        Assert.Equal(New Byte() {1, 2}, CType(table.Rows(0)(0), Byte()))
        Assert.Equal(True, DatabaseSettingsLoader.ExecuteQuery("UPDATE Config SET PasswordCode = NULL WHERE Id = 2", False))
        Assert.Equal(DBNull.Value, DatabaseSettingsLoader.ExecuteQuery("SELECT PasswordCode FROM Config WHERE Id = 2", True).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ExecuteQueryGivesFalseAtOnceWhenTheServerIsNotFound()
        DatabaseSettingsLoader.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=RenreNo;User ID=RenreNo;Password=RenreNo;"
        Assert.Equal(False, DatabaseSettingsLoader.ExecuteQuery("UPDATE Config SET PasswordCode = NULL WHERE Id = 2", False))
        Assert.Equal("The server or data source is not found!", DatabaseSettingsLoader.ErrorMessage)
        ' A read is retried, then logged, and gives Nothing.
        Assert.Null(DatabaseSettingsLoader.ExecuteQuery("SELECT * FROM Config", True))
    End Sub

    <Fact>
    Public Sub LogExceptionStartsANewLogOverAnEarlierRotatedOne()
        ' A full log and the file that an earlier rotation of the same version left behind.
        Dim log As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "error.txt")
        File.WriteAllBytes(log, New Byte(10000000) {})
        File.WriteAllText(log & "_" & DatabaseSettingsLoader.MajorVersion & "_" & DatabaseSettingsLoader.MinorVersion & ".szz", "earlier")
        ' A failed write shows a box: close it.
        Using closer As New Windows.Forms.Timer With {.Interval = 500}
            AddHandler closer.Tick, Sub() Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToList().ForEach(Sub(f) f.Close())
            closer.Start()
            DatabaseSettingsLoader.LogException(New Exception("probe"))
        End Using
        Assert.Contains("probe", File.ReadAllText(log))
        Assert.True(New FileInfo(log).Length < 1000)
    End Sub
End Class
