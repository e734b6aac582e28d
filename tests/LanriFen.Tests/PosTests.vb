Imports CalraRel.POS.POS

''' <summary>
''' The kiosk's card-terminal facade (LanriFen.POS.POS) picks the bank's driver of 005_CalraRel
''' by the bank's name and its connection by the port type: "IR" on the network, any other on a
''' serial line. The terminal stand-in (stubs/PosTerminal, started by stubs/start.sh) listens on
''' 127.0.0.1:18082 and on the serial line stubs/.ttyPOS2; it approves whole thousands.
''' </summary>
Public Class PosTests
    Private Const Port As Integer = 18082
    Private Shared ReadOnly SerialLine As String = Path.Combine(Root(), "stubs", ".ttyPOS2")

    Private Shared Function Root() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(d.FullName, "App.sln"))
            d = d.Parent
        End While
        Return d.FullName
    End Function

    ''' <summary>Pays amounts through the facade as the pay page does, giving the cashier's ack when asked, and waits for its answer.</summary>
    Private Shared Function Pay(ByVal portType As String, ByVal address As String, ByVal bank As String, ByVal verify As Boolean, ByVal ParamArray amounts() As Long) As POSResponseData
        Dim pos As New LanriFen.POS.POS(portType, address, Port, bank, "", verify, False, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim answer As POSResponseData = Nothing
        Dim done As New ManualResetEvent(False)
        AddHandler pos.WaiteforAck, Sub(r) pos.Set_Ack_Nack(True, "")
        AddHandler pos.OnDone, Sub(r)
                                   answer = r
                                   done.Set()
                               End Sub
        pos.btbDoSyncPayment_Click(amounts, {"1"}, {"Order"}, Nothing, Nothing, Nothing)
        Assert.True(done.WaitOne(30000), "no answer from the terminal")
        ' The driver closes its shift after the answer; its worker (POS.Thread) ends before the
        ' test does, so that no payment thread outlives the run.
        DirectCast(GetType(LanriFen.POS.POS).GetField("Thread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pos), Thread).Join(30000)
        Return answer
    End Function

    <Theory>
    <InlineData("Bank1")>
    <InlineData("Bank5")>
    <InlineData("Bank9")>
    Public Sub Each_bank_pays_through_its_driver_on_the_network(ByVal bank As String)
        Dim paid As POSResponseData = Pay("IR", "127.0.0.1", bank, True, 15000)

        Assert.Equal(0, paid.ResponseCode)
        Assert.Equal(12, paid.RRN.Length)
    End Sub

    <Fact>
    Public Sub Another_port_type_pays_on_the_serial_line()
        Dim paid As POSResponseData = Pay("KIOSK", SerialLine, "Bank1", False, 20000)

        Assert.Equal(0, paid.ResponseCode)
        Assert.Equal(20000, paid.AffectedAmount)
    End Sub

    <Fact>
    Public Sub The_test_tariff_pays_2000_in_place_of_the_order()
        SettingItems.IsTestModePcPos = True
        Try
            Assert.Equal(2000, Pay("IR", "127.0.0.1", "Bank1", True, 15000).AffectedAmount)
        Finally
            SettingItems.IsTestModePcPos = False
        End Try
    End Sub
End Class
