Imports App.DatabaseConfig

''' <summary>
''' The trial and lock check, which stays in force: nothing here makes a code that passes it.
''' </summary>
<Collection("Database")>
Public Class CheckTests

    Public Sub New()
        DatabaseSettingsLoader.ConnectionString = Database.StandIn
        Global.AldaNix.DBModule.Connstr = Database.StandIn
        ' A store row, as an install leaves it.
        Database.Execute("IF NOT EXISTS (SELECT * FROM Store) INSERT INTO Store (StoreName, AddedTime, TotalDiscount, KioskDiscount, LastNetID) VALUES (@p0, 0, 0, 0, 0)", "store")
    End Sub

    <Fact>
    Public Sub IsActivationValidRefusesACleanInstallAndAStaleCode()
        Database.Execute("DELETE FROM Config WHERE Id = 1")
        Assert.False(DatabaseSettingsLoader.IsActivationValid())
        Database.Execute("INSERT INTO Config (Id, PasswordCode) VALUES (1, @p0)", Database.StaleCode())
        Assert.False(DatabaseSettingsLoader.IsActivationValid())
    End Sub

    <Fact>
    Public Sub CheckLockRefusesWithoutTheLockServicesCurrentCode()
        Database.Execute("UPDATE Store SET StoreVal = NULL")
        Assert.False(Global.AldaNix.DBModule.CheckLock())
        Database.Execute("UPDATE Store SET StoreVal = @p0", Database.StaleCode())
        Assert.False(Global.AldaNix.DBModule.CheckLock())
    End Sub

    <Fact>
    Public Sub ReadStoreEndsTheLoadWhenTheLockIsOffOrTheTrialIsOver()
        Database.Execute("UPDATE Store SET StoreVal = @p0, StartVal = @p1", Database.StaleCode(), Text.Encoding.UTF8.GetBytes("1"))
        Global.AldaNix.DBModule.MyStore.LockActive = True
        Global.AldaNix.DBModule.MyStore.TrailActive = False
        Assert.False(Global.AldaNix.DBModule.ReadStore())
        Assert.Equal("قفل وصل نیست!", Global.AldaNix.DBModule.msg)
        ' A trial of 30 days counted from the first day of 1395.
        Global.AldaNix.DBModule.MyStore.LockActive = False
        Global.AldaNix.DBModule.MyStore.TrailActive = True
        Global.AldaNix.DBModule.MyStore.TrialDays = 30
        Assert.False(Global.AldaNix.DBModule.ReadStore())
        Assert.Equal("نرم افزار غیر فعال شده است.", Global.AldaNix.DBModule.msg)
    End Sub

    <Fact>
    Public Sub ReadStoreTakesEachPrintAndOrderFlagFromItsOwnBit()
        ' Only the first print byte's top bit (Barcode) and the order byte's second bit (Discount)
        ' are set. The flags are loaded before the lock check ends the load.
        Database.Execute("UPDATE Store SET StoreVal = @p0, PrintSetting = @p1, OrderSetting = @p2", Database.StaleCode(), New Byte() {128}, New Byte() {64})
        Global.AldaNix.DBModule.MyStore.LockActive = True
        Global.AldaNix.DBModule.MyStore.TrailActive = False
        Assert.False(Global.AldaNix.DBModule.ReadStore())
        Database.Execute("UPDATE Store SET PrintSetting = NULL, OrderSetting = NULL")
        Assert.True(Global.AldaNix.MainModule.thePrintType.Barcode)
        Assert.False(Global.AldaNix.MainModule.thePrintType.PayBillShow)
        Assert.True(Global.AldaNix.MainModule.theOrderSetting.Discount)
        Assert.False(Global.AldaNix.MainModule.theOrderSetting.SeperationKioskPrint)
    End Sub
End Class
