Imports System.Data.SqlClient

' The members of the small dialogs of the customer and store-setting screens (AddCurier,
' AddBoneCodes, AddKiosk, AddTablet) that their files call and the first commit leaves out.
Namespace RenreNo
    Partial Public Class AddCurier
        ''' <summary>The customer screen, whose courier grid shows the couriers.</summary>
        Private ReadOnly Property BankAccountBox As MenuCustomers
            Get
                Return My.Forms.MenuCustomers
            End Get
        End Property

        Private Shared Function MyExecuteQuery(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>The courier list below has its own columns: the grid makes them from the list.</summary>
        Private Sub MyDateGridProperty(ByVal autoGenerate As Boolean, ByVal clear As Boolean)
            BankAccountBox.DGVCourier.AutoGenerateColumns = autoGenerate
        End Sub

        Private Shared Sub MyLogErrorAction(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Shared ReadOnly Property MsgBoxActionMessage As String
            Get
                Return A.ErrorMessage
            End Get
        End Property
        Private Shared ReadOnly Property MsgBoxActionStyle As MsgBoxStyle
            Get
                Return A.ErrorStyle
            End Get
        End Property
        Private Shared ReadOnly Property MsgBoxActionType As String
            Get
                Return A.ErrorTitle
            End Get
        End Property
    End Class

    Partial Public Class AddBoneCodes
        Private Const txtQuotes As String = ","
        Private Const StrFormatThousandComma As String = "#,##0"
        Private Const AmountShvil As Integer = Common.CurrencyDivisor
        Private Shared ReadOnly Property lgLavar As String
            Get
                Return Str_Language_Txt(102)
            End Get
        End Property
        Private Shared ReadOnly Property MaxValCode As String
            Get
                Return GetTextByKey("MaxValCode")
            End Get
        End Property

        ''' <summary>A new company starts with empty fields.</summary>
        Private Sub SelectRecord()
            CompanyNameTxt.Text = ""
            MaxValTxt.Text = ""
            HeaderNameTxt.Text = ""
            HeaderMobileTxt.Text = ""
        End Sub

        Private Shared Function ExecuteData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Shared Sub ManagerLogs(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class

    Partial Public Class AddKiosk
        Private Shared Function SQLExec(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Shared Sub ShowErrorMessage(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>The detail-account picker (SelectLedger).</summary>
        Private ReadOnly Property ChooseDetailAccountNew As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property

        Private Class GlobalSetting
            Public Const FontName As String = "Tahoma"
            ''' <summary>The store's name, the title of this dialog's messages.</summary>
            Public Shared ReadOnly Property GarageName As String
                Get
                    Return StoreInfo.Current.StoreName
                End Get
            End Property
            Public Shared ReadOnly Property SaveSuccess As String
                Get
                    Return Str_Language_Txt(509)
                End Get
            End Property
        End Class

        Private Class GlobalProgram
            Public Shared Sub ShowVKeyBoard()
                Conne.ShowKeyboard()
            End Sub
            ''' <summary>The on-screen keyboard stays until its user closes it.</summary>
            Public Shared Sub HideVKeyBoard()
            End Sub
            ''' <summary>The licensed parts of the program (accounts, stores): none without a licence.</summary>
            Public Shared Function HasFunctionality(ByVal name As String) As Boolean
                Return False
            End Function
        End Class

        ''' <summary>The kiosks (table Kiosk), one row a kiosk.</summary>
        Private Class BaseDataTable
            Public Class Kiosk
                Public KioskID As Integer
                Public InstanceName, KioskName, PlaceName, IPAddress, IP_PosServer, IPPrinter, KioskAppVersion As String
                Public RemoteID, RemoteID2 As Long
                Public IsActive As Boolean
                Public FaEnArConfig As Byte()
                Public StoreID, AccountID, DetailAccountID As Integer
            End Class

            Public Shared ReadOnly Property ErrorMessage As String
                Get
                    Return A.ErrorMessage
                End Get
            End Property
            Public Shared ReadOnly Property ErrorStyle As MsgBoxStyle
                Get
                    Return A.ErrorStyle
                End Get
            End Property
            Public Shared ReadOnly Property Alert As String
                Get
                    Return A.ErrorTitle
                End Get
            End Property

            ''' <summary>Adds the kiosk (KioskID 0) or saves the one of its KioskID.</summary>
            Public Shared Function SaveSetIntegrity(ByVal k As Kiosk) As Boolean
                Dim parameters As SqlParameter() = {
                    New SqlParameter("@KioskID", k.KioskID), New SqlParameter("@InstanceName", k.InstanceName), New SqlParameter("@RemoteID", k.RemoteID),
                    New SqlParameter("@RemoteID2", k.RemoteID2), New SqlParameter("@KioskName", k.KioskName), New SqlParameter("@PlaceName", k.PlaceName),
                    New SqlParameter("@IsActive", k.IsActive), New SqlParameter("@FaEnArConfig", k.FaEnArConfig), New SqlParameter("@IPAddress", k.IPAddress),
                    New SqlParameter("@IP_PosServer", k.IP_PosServer), New SqlParameter("@IPPrinter", k.IPPrinter), New SqlParameter("@KioskAppVersion", k.KioskAppVersion),
                    New SqlParameter("@StoreID", k.StoreID), New SqlParameter("@AccountID", k.AccountID), New SqlParameter("@DetailAccountID", k.DetailAccountID)}
                If k.KioskID = 0 Then
                    Return ExecuteQuery("INSERT INTO Kiosk (InstanceName, RemoteID, RemoteID2, KioskName, PlaceName, IsActive, FaEnArConfig, IPAddress, IP_PosServer, IPPrinter, KioskAppVersion, StoreID, AccountID, DetailAccountID) VALUES (@InstanceName, @RemoteID, @RemoteID2, @KioskName, @PlaceName, @IsActive, @FaEnArConfig, @IPAddress, @IP_PosServer, @IPPrinter, @KioskAppVersion, @StoreID, @AccountID, @DetailAccountID)", False, True, True, 30UI, False, True, parameters)
                End If
                Return ExecuteQuery("UPDATE Kiosk SET InstanceName = @InstanceName, RemoteID = @RemoteID, RemoteID2 = @RemoteID2, KioskName = @KioskName, PlaceName = @PlaceName, IsActive = @IsActive, FaEnArConfig = @FaEnArConfig, IPAddress = @IPAddress, IP_PosServer = @IP_PosServer, IPPrinter = @IPPrinter, KioskAppVersion = @KioskAppVersion, StoreID = @StoreID, AccountID = @AccountID, DetailAccountID = @DetailAccountID WHERE KioskID = @KioskID", False, True, True, 30UI, False, True, parameters)
            End Function
        End Class
    End Class

    Partial Public Class AddTablet
        ''' <summary>Whether the database has this table (schema.name).</summary>
        Private Shared Function Valid(ByVal tableName As String) As Boolean
            Dim table As DataTable = ExecuteQuery("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA + '.' + TABLE_NAME = @Name", True, True, True, 30UI, False, True, {New SqlParameter("@Name", tableName)})
            Return table IsNot Nothing AndAlso CInt(table.Rows(0)(0)) > 0
        End Function

        Private Shared ReadOnly Property LastError As String
            Get
                Return A.ErrorMessage
            End Get
        End Property
        Private Shared ReadOnly Property TitleError As String
            Get
                Return Str_Language_Txt(102)
            End Get
        End Property
        Private Const NotificationError As MsgBoxStyle = MsgBoxStyle.Exclamation

        ''' <summary>The detail-account picker (SelectLedger).</summary>
        Private ReadOnly Property WaitForm As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property

        Private Shared Sub ShowComputerKeyboard()
            Conne.ShowKeyboard()
        End Sub

        ''' <summary>Adds the tablet (tabletId 0) or saves the one of its POSID in POSTerminals.PosTerminal.</summary>
        Private Shared Function ChangeTabletID(ByVal instanceName As String, ByVal pcName As String, ByVal place As String, ByVal ip As String, ByVal storeId As Object, ByVal accountId As Object, ByVal detailAccountId As Object, ByVal active As Boolean, ByVal options As Byte(), ByVal tabletId As Integer) As Boolean
            Dim parameters As SqlParameter() = {
                New SqlParameter("@InstanceName", instanceName), New SqlParameter("@PCName", pcName), New SqlParameter("@Place", place), New SqlParameter("@IP", ip),
                New SqlParameter("@StoreID", If(storeId, DBNull.Value)), New SqlParameter("@AccountID", If(accountId, DBNull.Value)), New SqlParameter("@DetailAccountID", If(detailAccountId, DBNull.Value)),
                New SqlParameter("@Active", active), New SqlParameter("@Options", options), New SqlParameter("@POSID", tabletId)}
            If tabletId = 0 Then
                Return ExecuteQuery("INSERT INTO POSTerminals.PosTerminal (InstanceName, PCName, Place, IP, StoreID, AccountID, DetailAccountID, Active, Options) VALUES (@InstanceName, @PCName, @Place, @IP, @StoreID, @AccountID, @DetailAccountID, @Active, @Options)", False, True, True, 30UI, False, True, parameters)
            End If
            Return ExecuteQuery("UPDATE POSTerminals.PosTerminal SET InstanceName = @InstanceName, PCName = @PCName, Place = @Place, IP = @IP, StoreID = @StoreID, AccountID = @AccountID, DetailAccountID = @DetailAccountID, Active = @Active, Options = @Options WHERE POSID = @POSID", False, True, True, 30UI, False, True, parameters)
        End Function
    End Class
End Namespace

Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>The font of the dialogs' texts.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Tahoma")>
        Public ReadOnly Property SystemFont() As String
            Get
                Return CType(Me("SystemFont"), String)
            End Get
        End Property
    End Class
End Namespace
