' Loads the kiosk's configuration into shared state. It opens a password-protected Access database
' through the Jet OLE DB provider and checks the Master table. It then walks the key/value rows of
' the Setting table, copying each recognised value into SettingItems, Config and class-level
' fields. After the loop it derives on-screen and printed currency labels and dividers, clamps the
' voucher count and picks weight steps. Last, it fills terminal, branch and server values from the
' application's appSettings, with fixed defaults. The Setting rows are applied even when the
' result is False, so shared state can be partly updated after a failed read.
Imports System.Data.OleDb
Imports System.Windows.Threading
Imports System.Resources
Imports System.Configuration
Imports System.Drawing.Printing

Namespace LanriFen
Partial Friend Class SettingWindow

    ''' <summary>
    ''' Returns a Boolean in an Object. True only when the database opened, the Master table has a
    ''' non-null first value and no exception occurred. Otherwise False, with the message title,
    ''' text and style of the A module describing the failure.
    ''' </summary>
    Public Shared Function ReadSettingItems() As Object
        ' Any exception not handled further in is logged here with the source "ReadSettingItems"
        ' and turns into a False result.
        Try
            ' These two assignments happen before anything can fail, so IsReadData is True and
            ' LanguageSetting is "0" even when the method returns False.
            SettingItems.IsReadData = True
            SettingItems.LanguageSetting = "0"
            Dim PathDB As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=Setting.mdb;Jet OLEDB:Database Password=<password>"
            Dim Success As Boolean = False
            ' The Using block disposes the connection on every exit, including the early Return
            ' inside the open-failure handler.
            Using conSettings As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(PathDB)
                Dim dta As New DataTable(), dtaSelectMaster As New DataTable()
                Dim cmmMaster As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()
                cmmMaster.Connection = conSettings
                cmmMaster.CommandType = CommandType.Text
                ' The adapter wraps the single command object. Changing CommandText between the
                ' two Fill calls reuses the same adapter for the Master and Setting queries.
                Dim damMaster As OleDbDataAdapter = New OleDbDataAdapter(cmmMaster)
                Try
                    ' A failed open is handled on its own so the message can name the connection
                    ' as the cause, rather than falling to the generic outer handler.
                    conSettings.Open()
                Catch ex As Exception
                    ex.Source = "ReadSettingItems - Open"
                    ' The False argument is passed through unchanged, and logging happens before
                    ' the message fields are set.
                    KioskModule.LogError(ex, False)

                    KioskModule.ErrorTitle = "Error"
                    KioskModule.ErrorText = "Cannot connect to the settings database."
                    KioskModule.ErrorStyle = MsgBoxStyle.MsgBoxRtlReading
                    Success = True
                    Return False
                End Try
                cmmMaster.CommandText = "SELECT * FROM [Master]"
                dta = New DataTable()
                damMaster.Fill(dta)

                ' These fields are set before the Master check, so they already hold the "not
                ' valid" message if that check fails. They are overwritten only by later error
                ' branches.
                KioskModule.ErrorText = "The kiosk settings are not valid."
                KioskModule.ErrorStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                KioskModule.ErrorTitle = "Error"
                ' The first column of the first Master row must exist and be neither Nothing nor
                ' DBNull. An empty table or a null value sets Success, which later forces a False
                ' result.
                If (dta.Rows.Count > 0 AndAlso
                        Not (dta.Rows(0)(0) Is Nothing OrElse dta.Rows(0)(0) Is DBNull.Value)) Then
                    SettingItems.NoOfMasterPrinter = dta.Rows(0)(0)
                    ' The comparison is late-bound on the raw cell. Any stored value other than 51
                    ' marks the setting window as in error, but reading continues and the method
                    ' can still return True.
                    If (dta.Rows(0)(0) <> 51) Then
                        SettingItems.IsErrorSettingWindow = True
                    End If
                Else
                    Success = True
                End If
                cmmMaster.CommandText = "SELECT * FROM [Setting]"
                dta = New DataTable()
                damMaster.Fill(dta)

                ' Each Setting row holds its value in column 0 and its key in column 1. Keys that
                ' match no branch are ignored, and a key that appears twice leaves the value of
                ' the last row read.
                For Each row As DataRow In dta.Rows
                    ' The four printer and reset keys are copied without a DBNull check. Their
                    ' values are also the inputs to ConnectionString after the loop.
                    If row(1) = "PrinterName" Then
                        PrinterName = row(0)
                    ElseIf (row(1) = "PrinterNameChip") Then
                        PrinterNameChip = row(0)
                    ElseIf (row(1) = "PrinterNameSign") Then
                        PrinterNameSign = row(0)
                    ElseIf row(1) = "AutoReset" Then
                        AutoReset = row(0)
                    ElseIf row(1) = "AutoResetMassag" Then
                        AutoResetMassag = row(0)
                    ElseIf (row(1) = "SelectSms") Then
                        If Not (row(0) Is DBNull.Value) Then
                            Config.Sms.Provider = row(0)
                        End If
                    ElseIf row(1) = "SmsUsername" AndAlso Not (row(0) Is DBNull.Value) Then
                        ' The SMS panel's login and line (SendSms).
                        Config.Sms.Username = row(0)
                    ElseIf row(1) = "SmsPassword" AndAlso Not (row(0) Is DBNull.Value) Then
                        Config.Sms.Password = row(0)
                    ElseIf row(1) = "SmsSenderNumber" AndAlso Not (row(0) Is DBNull.Value) Then
                        Config.Sms.SenderNumber = row(0)
                    ElseIf row(1) = "hamrahkart_username" Then
                        If Not (row(0) Is DBNull.Value) Then

                            ' Only the text before the first comma is the username. The later
                            ' comma parts of the same value carry printer margins.
                            hamrahKartUsername = row(0).ToString().Split(",")(0)
                        End If

                        ' The value is split on commas, and the margin parts are read as integers
                        ' in the order left = part 3, right = part 1, top = part 2, with bottom
                        ' always 0. For example "u,5,7,9" gives Margins(9, 5, 7, 0), "u,5" gives
                        ' Margins(0, 5, 0, 0), and a DBNull value (empty text, one part) gives all
                        ' zeros.
                        If (row(0).ToString().Split(",").Length > 3) Then
                            MarginPrinter = New Margins(CType(row(0).ToString().Split(",")(3), Integer), CType(row(0).ToString().Split(",")(1), Integer), CType(row(0).ToString().Split(",")(2), Integer), 0)
                        ElseIf (row(0).ToString().Split(",").Length > 1) Then
                            MarginPrinter = New Margins(0, CType(row(0).ToString().Split(",")(1), Integer), 0, 0)
                        Else
                            MarginPrinter = New Margins(0, 0, 0, 0)
                        End If

                    ElseIf (row(1) = "SelectSmsVoucher") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SelectSmsVoucher = row(0)
                        End If
                    ElseIf (row(1) = "AutoSaveLogVoucher") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.AutoSaveLogVoucher = row(0)
                        End If
                    ElseIf (row(1) = "SaleType") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.SaleType = row(0)
                        End If
                    ElseIf (row(1) = "ModeNumberVoucherOfPrintInCashMode") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.NumberVoucherOfPrintInCashMode = row(0)
                        Else
                            ' A null value is stored as "0", which splits into one part and so
                            ' always selects Normal below.
                            SettingItems.NumberVoucherOfPrintInCashMode = "0"
                        End If
                        ' Only the sixth comma part chooses the mode. For "1,2,3,4,5,on:line" it
                        ' is Plus, for "off:line" it is Mines, and any other text or fewer than
                        ' six parts gives Normal.
                        If SettingItems.NumberVoucherOfPrintInCashMode.Split(",").Length >= 6 Then
                            If SettingItems.NumberVoucherOfPrintInCashMode.Split(",")(5) = "on:line" Then
                                SettingItems.ModeNumberVoucherOfPrintInCashMode = SelectModeNumberVoucherOfPrintInCashMode.Plus
                            ElseIf (SettingItems.NumberVoucherOfPrintInCashMode.Split(",")(5) = "off:line") Then
                                SettingItems.ModeNumberVoucherOfPrintInCashMode = SelectModeNumberVoucherOfPrintInCashMode.Mines
                            Else
                                SettingItems.ModeNumberVoucherOfPrintInCashMode = SelectModeNumberVoucherOfPrintInCashMode.Normal
                            End If
                        Else
                            SettingItems.ModeNumberVoucherOfPrintInCashMode = SelectModeNumberVoucherOfPrintInCashMode.Normal
                        End If
                    ElseIf (row(1) = "ModeNumberVoucherOfPrint") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.ModeNumberVoucherOfPrint = row(0)
                        Else
                            ' Unlike most keys, a null value here does not leave the previous
                            ' setting in place; it resets the mode to Normal.
                            SettingItems.ModeNumberVoucherOfPrint = SelectModeNumberVoucherOfPrint.Normal
                        End If
                    ElseIf (row(1) = "Sound") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.Sound = row(0)
                        Else
                            ' A null Sound value turns sound on. If the key is missing altogether,
                            ' Sound keeps whatever value it had before this call.
                            SettingItems.Sound = True
                        End If
                    ElseIf (row(1) = "AutoPrinter") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.AutoPrinter = row(0)
                        End If
                    ElseIf (row(1) = "FingerPrinter") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsFingerPrint = row(0)
                        End If
                    ElseIf (row(1) = "IsTest") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsTest = row(0)
                        End If
                    ElseIf row(1) = "IsTestModePcPos" Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsTestModePcPos = row(0)
                        End If
                    ElseIf (row(1) = "NumberVoucherToPrint" AndAlso Not (row(0) Is DBNull.Value)) Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.NumberVoucherToPrint = row(0)
                        End If
                    ElseIf (row(1) = "IsPcDanyal") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsPcDanyal = row(0)
                        End If
                    ElseIf (row(1) = "IsKiccPcPos") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsKiccPcPos = row(0)
                        End If
                    ElseIf (row(1) = "IsPecPcPos") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsPecPcPos = row(0)
                        End If
                    ElseIf (row(1) = "IsOmidPayPcPos") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsOmidPayPcPos = row(0)
                        End If
                    ElseIf (row(1) = "IsSadadPcPos") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsSadadPcPos = row(0)
                        End If
                    ElseIf (row(1) = "IsIxmeVan") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsIxmeVan = row(0)
                        End If
                    ElseIf (row(1) = "ShowBarcode") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.ShowBarcode = row(0)
                        End If
                    ElseIf (row(1) = "IsCashMode") Then
                        If Not (row(0) Is DBNull.Value) Then
                            ' The value goes to both IsCashMode and IsCashModeDefault, so the
                            ' default copy can restore the configured cash mode if the current
                            ' flag is changed later.
                            SettingItems.IsCashMode = row(0)
                            SettingItems.IsCashModeDefault = row(0)
                        End If
                    ElseIf (row(1) = "ShowPrice") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.ShowPrice = row(0)
                        End If
                    ElseIf (row(1) = "ShowKeyboard") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.ShowKeyboard = row(0)
                        End If
                    ElseIf (row(1) = "IsFullScreen") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsFullScreen = row(0)
                        End If
                    ElseIf (row(1) = "WeightStepType") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.WeightStepType = row(0)
                        End If
                    ElseIf (row(1) = "IsLogEnabled") Then
                        If Not (row(0) Is DBNull.Value) Then
                            SettingItems.IsLogEnabled = row(0)
                        End If
                    ElseIf (row(1) = "PcDanyalPort" AndAlso Not (row(0) Is DBNull.Value)) Then
                        ' A numeric value is stored directly. If that conversion throws, the same
                        ' cell is re-read as a Boolean: True gives port 3 and False gives 0. Text
                        ' that is neither a number nor a Boolean throws again inside the handler
                        ' and ends in the outer catch with a False result.
                        Try
                            SettingItems.PcDanyalPort = row(0)
                        Catch ex As Exception
                            If row(0) Then
                                SettingItems.PcDanyalPort = 3
                            Else
                                SettingItems.PcDanyalPort = 0
                            End If
                        End Try
                    ElseIf (row(1) = "NumCustomer" AndAlso Not (row(0) Is DBNull.Value)) Then
                        ' NumCustomer uses the same fallback: a number is used as-is, Boolean True
                        ' becomes 3 and False becomes 0.
                        Try
                            SettingItems.NumCustomer = row(0)
                        Catch ex As Exception
                            If row(0) Then
                                SettingItems.NumCustomer = 3
                            Else
                                SettingItems.NumCustomer = 0
                            End If
                        End Try
                    ElseIf (row(1) = "NetworkPrinter" AndAlso Not (row(0) Is DBNull.Value)) Then
                        ' The value has the form "host,port". The host is accepted only when it
                        ' splits into exactly four dot-separated pieces, in which case the port
                        ' first defaults to 9100.
                        If row(0).ToString().Split(",")(0).Split(".").Count = 4 Then
                            SettingItems.NetworkPrinterIP = row(0).ToString().Split(",")(0)
                            SettingItems.NetworkPrinterPort = 9100
                        Else
                            SettingItems.NetworkPrinterIP = ""
                        End If
                        ' An explicit port is read from the second part whenever the first part is
                        ' not blank, even if the host was rejected. An unparsable port is ignored,
                        ' leaving the port from the previous step.
                        If row(0).ToString().Split(",").Length > 1 AndAlso row(0).ToString().Split(",")(0).Replace(" ", "") <> "" Then
                            Try
                                SettingItems.NetworkPrinterPort = CInt(row(0).ToString().Split(",")(1))
                            Catch ex As Exception
                            End Try
                        End If
                    ElseIf (row(1) = "MoneyUnit") Then
                        ' Stored codes 0 to 9 map in order to Rial, Toman, ThousandRial,
                        ' ThousandToman, Dollar, Euro, Pound, Dirham, Lira and Custom. A null
                        ' value or any other code falls back to Toman.
                        If Not (row(0) Is DBNull.Value) AndAlso row(0) = 0 Then
                            SettingItems.MoneyUnit = MoneyUnits.Rial
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 1 Then
                            SettingItems.MoneyUnit = MoneyUnits.Toman
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 2 Then
                            SettingItems.MoneyUnit = MoneyUnits.ThousandRial
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 3 Then
                            SettingItems.MoneyUnit = MoneyUnits.ThousandToman
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 4 Then
                            SettingItems.MoneyUnit = MoneyUnits.Dollar
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 5 Then
                            SettingItems.MoneyUnit = MoneyUnits.Euro
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 6 Then
                            SettingItems.MoneyUnit = MoneyUnits.Pound
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 7 Then
                            SettingItems.MoneyUnit = MoneyUnits.Dirham
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 8 Then
                            SettingItems.MoneyUnit = MoneyUnits.Lira
                        ElseIf Not (row(0) Is DBNull.Value) AndAlso row(0) = 9 Then
                            SettingItems.MoneyUnit = MoneyUnits.Custom
                        Else
                            SettingItems.MoneyUnit = MoneyUnits.Toman
                        End If
                    ElseIf (row(1) = "Language" AndAlso Not (row(0) Is DBNull.Value)) Then
                        ' Only the exact text "English" selects English; any other non-null value
                        ' selects Fa.
                        If row(0) = "English" Then
                            Config.Language = Languages.En
                        Else
                            Config.Language = Languages.Fa
                        End If
                    End If
                Next

                ' These are the on-screen labels and dividers. The Toman family scales in tens:
                ' Rial 1, Toman 10, ThousandRial 1000, ThousandToman 10000. Custom reuses the Rial
                ' labels, and every foreign unit uses divider 1.
                If SettingItems.MoneyUnit = MoneyUnits.Rial Then
                    MoneyUnitName = "Rial"
                    MoneyUnitShortName = "Rls"
                    MoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Toman Then
                    MoneyUnitName = "Toman"
                    MoneyUnitShortName = "Tmn"
                    MoneyUnitDivider = 10
                ElseIf SettingItems.MoneyUnit = MoneyUnits.ThousandRial Then
                    MoneyUnitName = "Thousand Rial"
                    MoneyUnitShortName = "K Rls"
                    MoneyUnitDivider = 1000
                ElseIf SettingItems.MoneyUnit = MoneyUnits.ThousandToman Then
                    MoneyUnitName = "Thousand Toman"
                    MoneyUnitShortName = "K Tmn"
                    MoneyUnitDivider = 10000
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Dollar Then
                    MoneyUnitName = "$"
                    MoneyUnitShortName = "$"
                    MoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Euro Then
                    MoneyUnitName = "€"
                    MoneyUnitShortName = "€"
                    MoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Pound Then
                    MoneyUnitName = "Pound"
                    MoneyUnitShortName = "Pound"
                    MoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Dirham Then
                    MoneyUnitName = "Dirham"
                    MoneyUnitShortName = "AED"
                    MoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Lira Then
                    MoneyUnitName = "Lira"
                    MoneyUnitShortName = "TRY"
                    MoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Custom Then
                    MoneyUnitName = "Rial"
                    MoneyUnitShortName = "Rls"
                    MoneyUnitDivider = 1
                End If

                ' These are the printed labels, chosen separately from the on-screen ones. Rial,
                ' Toman and ThousandRial all reach the Else branch, so a Rial kiosk shows "Rls"
                ' with divider 1 on screen but prints "T" with divider 10. Pound prints "£" while
                ' the screen shows "Pound".
                If SettingItems.MoneyUnit = MoneyUnits.ThousandToman Then
                    PrintMoneyUnitName = "Thousand Toman"
                    PrintMoneyUnitShortName = "K Toman"
                    PrintMoneyUnitDivider = 10000
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Dollar Then
                    PrintMoneyUnitName = "$"
                    PrintMoneyUnitShortName = "$"
                    PrintMoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Euro Then
                    PrintMoneyUnitName = "€"
                    PrintMoneyUnitShortName = "€"
                    PrintMoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Pound Then
                    PrintMoneyUnitName = "Pound"
                    PrintMoneyUnitShortName = "£"
                    PrintMoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Dirham Then
                    PrintMoneyUnitName = "Dirham"
                    PrintMoneyUnitShortName = "AED"
                    PrintMoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Lira Then
                    PrintMoneyUnitName = "Lira"
                    PrintMoneyUnitShortName = "TRY"
                    PrintMoneyUnitDivider = 1
                ElseIf SettingItems.MoneyUnit = MoneyUnits.Custom Then
                    PrintMoneyUnitName = "Rial"
                    PrintMoneyUnitShortName = "Rls"
                    PrintMoneyUnitDivider = 1
                Else
                    PrintMoneyUnitName = "Toman"
                    PrintMoneyUnitShortName = "T"
                    PrintMoneyUnitDivider = 10
                End If
                ' The connection is closed once both tables are read. Everything after this point
                ' works only on values already in memory or in appSettings.
                conSettings.Close()

                ' The voucher count is forced into the range 1 to 3 from above and from zero: a
                ' value of 0 becomes 1, and 5 becomes 3.
                If SettingItems.NumberVoucherToPrint = 0 Then
                    SettingItems.NumberVoucherToPrint = 1
                End If
                If SettingItems.NumberVoucherToPrint > 3 Then
                    SettingItems.NumberVoucherToPrint = 3
                End If

                ' Step type 0 gives coarse half-unit steps up to 5, and type 1 gives fine steps
                ' from 0.1 up to 2. Any other value leaves WeightSteps as it was before this call.
                If SettingItems.WeightStepType = 0 Then
                    WeightSteps = New Decimal() {0.5D, 1D, 1.5D, 2D, 2.5D, 3D, 3.5D, 4D, 5D}
                ElseIf SettingItems.WeightStepType = 1 Then
                    WeightSteps = New Decimal() {0.1D, 0.2D, 0.3D, 0.4D, 0.5D, 0.75D, 1D, 1.5D, 2D}
                End If

                ' The data source is PrinterName and PrinterNameChip joined with no separator. The
                ' catalog comes from AutoResetMassag, the user ID from PrinterNameSign and the
                ' password from AutoReset, all read from the Setting rows above.
                ConnectionString = "Data Source=" & PrinterName & PrinterNameChip & ";Initial Catalog=" & AutoResetMassag & ";User ID=" & PrinterNameSign & ";Password=" & AutoReset & ";"
                If ConnectionString = "" Then
                    KioskModule.ErrorTitle = "Error"
                    KioskModule.ErrorText = "The server connection settings are empty."
                    KioskModule.ErrorStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                End If

                ' AppSettings.Get returns Nothing for a missing key, which is why each value read
                ' here is followed by a default.
                SettingItems.TerminalNumber = ConfigurationSettings.AppSettings.Get("TerminalNumber")
                BranchCode = ConfigurationSettings.AppSettings.Get("BranchCode")
                If SettingItems.TerminalNumber Is Nothing Then
                    SettingItems.TerminalNumber = "0"
                End If
                If BranchCode Is Nothing Then
                    BranchCode = "0"
                End If
                ' The primary and backup servers each get an IP, port and URL. A missing key falls
                ' back to the local machine on port 8080.
                SettingItems.ServerIP = ConfigurationSettings.AppSettings.Get("ServerIP")
                SettingItems.ServerPort = ConfigurationSettings.AppSettings.Get("ServerPort")
                SettingItems.ServerUrl = ConfigurationSettings.AppSettings.Get("ServerUrl")
                SettingItems.BackupServerIP = ConfigurationSettings.AppSettings.Get("BackupServerIP")
                SettingItems.BackupServerPort = ConfigurationSettings.AppSettings.Get("BackupServerPort")
                SettingItems.BackupServerUrl = ConfigurationSettings.AppSettings.Get("BackupServerUrl")
                If SettingItems.ServerIP Is Nothing Then
                    SettingItems.ServerIP = "127.0.0.1"
                End If
                If SettingItems.ServerPort Is Nothing Then
                    SettingItems.ServerPort = "8080"
                End If
                If SettingItems.ServerUrl Is Nothing Then
                    SettingItems.ServerUrl = "http://localhost/Service"
                End If
                If SettingItems.BackupServerIP Is Nothing Then
                    SettingItems.BackupServerIP = "127.0.0.1"
                End If
                If SettingItems.BackupServerPort Is Nothing Then
                    SettingItems.BackupServerPort = "8080"
                End If
                If SettingItems.BackupServerUrl Is Nothing Then
                    SettingItems.BackupServerUrl = "http://localhost/BackupService"
                End If
                ' The active URLs start out equal to the configured primary and backup URLs.
                SettingItems.ActiveServerUrl = SettingItems.ServerUrl
                SettingItems.ActiveBackupServerUrl = SettingItems.BackupServerUrl
            End Using
            ' Success is True only when the Master check failed. In that case the Setting values
            ' and derived fields above are already applied, but the caller still gets False.
            If Success Then
                Return False
            End If
            Return True
        Catch ex As Exception
            ex.Source = "ReadSettingItems"
            KioskModule.LogError(ex, False)
            Return False
        End Try
    End Function

End Class
End Namespace
