' Turns feature flags stored in the appsettings table on and off, and writes a computed value into
' the Objects table, through the connection string held in ServerConnectionString. A change to any
' watched checkbox runs AppSetOnOff, which maps the box to one column and writes 1 or 0 there, but
' only once ModuleSwitchesLoaded is True. FillObj reads a date-like text from appsettings row 6,
' turns it into a day count and stores that number's UTF-8 text in Objects row 6. The other
' handlers pass the form's Load, button clicks and login textbox key presses on to other methods
' of the class, and two helpers test whether a SQL Server login or database can be opened.
Imports System
Imports System.Data
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading
Imports System.Security.AccessControl

Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection string that AppSetOnOff and FillObj both use to open their connections.
    ''' </summary>
    Dim ServerConnectionString As String
    ''' <summary>
    ''' While False, AppSetOnOff returns before it builds any SQL, so changing the boxes writes
    ''' nothing to the database.
    ''' </summary>
    Dim ModuleSwitchesLoaded As Boolean


    ''' <summary>
    ''' Copies only the server, user and password into a fresh builder, so this checks the login
    ''' alone and ignores any database named in aBuilder. Any failure to open, whatever its cause,
    ''' gives False.
    ''' </summary>
    Private Function TestAuthConnection(ByVal aBuilder As SqlConnectionStringBuilder) As Boolean
        Using sqlConnection As SqlConnection = New SqlConnection(New SqlConnectionStringBuilder() With {.DataSource = aBuilder.DataSource, .UserID = aBuilder.UserID, .Password = aBuilder.Password}.ConnectionString)
            Try
                sqlConnection.Open()
                sqlConnection.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Same as TestAuthConnection, but it also copies InitialCatalog, so True means the login can
    ''' open that specific database.
    ''' </summary>
    Private Function TestSqlConnection(ByVal aBuilder As SqlConnectionStringBuilder) As Boolean
        Using sqlConnection As SqlConnection = New SqlConnection(New SqlConnectionStringBuilder() With {.DataSource = aBuilder.DataSource, .InitialCatalog = aBuilder.InitialCatalog, .UserID = aBuilder.UserID, .Password = aBuilder.Password}.ConnectionString)
            Try
                sqlConnection.Open()
                sqlConnection.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Grants the Everyone group Modify on the folder, beside the rules it already has. The
    ''' inheritance flags carry the rule down to every subfolder and file beneath it.
    ''' </summary>
    Private Sub Spread(ByVal DirectoryPath As String)
        Dim dir As New System.IO.DirectoryInfo(DirectoryPath)
        Dim dirAC As System.Security.AccessControl.DirectorySecurity = dir.GetAccessControl()
        dirAC.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule("Everyone", System.Security.AccessControl.FileSystemRights.Modify, System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow))
        ' The rule added above exists only in the in-memory security object until this call writes
        ' it back to the folder.
        dir.SetAccessControl(dirAC)
    End Sub

    Private Sub AppSetOnOff(cb As CheckBox, e As EventArgs) Handles CBGift.CheckedChanged, CBStore.CheckedChanged, CBKiosk.CheckedChanged, CBPackage.CheckedChanged, CBSMS.CheckedChanged, CBTablet.CheckedChanged, CBCustomerCourier.CheckedChanged, CBGood.CheckedChanged, CBAccounting.CheckedChanged, CBIngredient.CheckedChanged, CBPacking.CheckedChanged, CBSaloonTablePager.CheckedChanged, CBBespoken.CheckedChanged, CBOrdering.CheckedChanged, CBPayroll.CheckedChanged, CBScoop.CheckedChanged
        Try
            ' This guard keeps the checkbox handler from writing to the database until the flag is
            ' True.
            If Not ModuleSwitchesLoaded Then
                Exit Sub
            End If

            ' CInt(True) is -1 in VB, so a checked box gives coeff 1 and an unchecked one gives 0.
            Dim coeff As Integer = -CInt(cb.Checked)
            Dim sqlField As String = ""

            ' Boxes are matched by control name. Each of the sixteen handled boxes has its own
            ' branch that targets one column.
            If cb.Name = CBStore.Name Then
                sqlField = " set Opt_Int05=" & coeff
            ElseIf cb.Name = CBAccounting.Name Then
                sqlField = " set Opt_Int29=" & coeff
            ElseIf cb.Name = CBKiosk.Name Then
                sqlField = " set Web_Int01=" & coeff
            ElseIf cb.Name = CBGift.Name Then
                sqlField = " set Web_Int03=" & coeff
            ElseIf cb.Name = CBPackage.Name Then
                sqlField = " set Web_Int06=" & coeff
            ElseIf cb.Name = CBScoop.Name Then
                sqlField = " set Web_Int07=" & coeff
            ElseIf cb.Name = CBIngredient.Name Then
                sqlField = " set Web_Int08=" & coeff
            ElseIf cb.Name = CBBespoken.Name Then
                sqlField = " set Web_Int10=" & coeff
            ElseIf cb.Name = CBPacking.Name Then
                sqlField = " set Opt_Int03=" & coeff
            ElseIf cb.Name = CBTablet.Name Then
                sqlField = " set Opt_Int01=" & coeff
            ElseIf cb.Name = CBGood.Name Then
                sqlField = " set Opt_Int12=" & coeff
            ElseIf cb.Name = CBOrdering.Name Then
                sqlField = " set Opt_Int17=" & coeff
            ElseIf cb.Name = CBPayroll.Name Then
                sqlField = " set Opt_Int04=" & coeff
            ElseIf cb.Name = CBCustomerCourier.Name Then
                sqlField = " set Opt_Int02=" & coeff
            ElseIf cb.Name = CBSaloonTablePager.Name Then
                sqlField = " set Opt_Int18=" & coeff
            ElseIf cb.Name = CBSMS.Name Then
                sqlField = " set Opt_Int28=" & coeff
            End If

            ' The inner Try reports only ex.Message for open and execute errors. The outer Try
            ' shows the full ex.ToString for anything else.
            Using MyConnection As New SqlConnection(ServerConnectionString)
                Dim Cmd As New SqlCommand

                Cmd.Connection = MyConnection
                Cmd.CommandType = CommandType.Text
                Dim Da As New SqlDataAdapter(Cmd)
                Try
                    MyConnection.Open()
                    ' The statement has no WHERE clause, so the chosen column is set on every row
                    ' of appsettings. With CBStore checked, the text is "update appsettings set
                    ' Opt_Int05=1".
                    Cmd.CommandText = "update appsettings" & sqlField
                    Dim i As Integer = Cmd.ExecuteNonQuery
                    MyConnection.Close()
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
                Catch ex As Exception
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
                End Try
            End Using
        Catch ex As Exception
            Dim Ans As MsgBoxResult
            Ans = MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    Private Sub FillObj(sender As Object, e As EventArgs) Handles SetStartValButt.Click

        ' Errors that escape the inner handler are caught here and dropped without any message.
        Try

            Dim wref As String = ""
            Using MyConnection As New SqlConnection(ServerConnectionString)
                Dim Cmd As New SqlCommand

                Cmd.Connection = MyConnection
                Cmd.CommandType = CommandType.Text
                Dim Da As New SqlDataAdapter(Cmd)
                Try
                    MyConnection.Open()
                    Dim dt As New DataTable
                    ' The literal 06 is read by SQL Server as the integer 6.
                    Cmd.CommandText = "SELECT * FROM appsettings WHERE ID=06"
                    Dim i As Integer = Da.Fill(dt)
                    ' If several rows come back, wref keeps the last row's value. If none come
                    ' back, wref stays empty and the Substring calls below throw, which the inner
                    ' Catch reports.
                    For Each row As DataRow In dt.Rows
                        wref = CType(row("Web_Txt01"), String)
                    Next
                    ' Web_Txt01 is read as four digits, then two (wsd), then two more (wsm), so it
                    ' must be at least eight characters long.
                    Dim wsd As Integer = CType(wref.Substring(4, 2), Integer)
                    Dim wsm As Integer = CType(wref.Substring(6, 2), Integer)
                    Dim inddate As Integer

                    ' For wsd above 7 the count is 186 plus 30 for each step past 7, plus wsm. For
                    ' example, wsd 9 and wsm 15 give 186 + (8 Mod 6)*30 + 15 = 261.
                    If wsd > 7 Then
                        inddate = 186 + ((wsd - 1) Mod 6) * 30 + wsm
                    Else
                        ' For wsd of 7 or less, each step counts 31. For example, wsd 3 and wsm 10
                        ' give 2*31 + 10 = 72.
                        inddate = (wsd - 1) * 31 + wsm
                    End If

                    Dim objEncoding As UTF8Encoding = New UTF8Encoding()

                    Cmd.Parameters.Clear()
                    Dim TBlob As SqlParameter = Cmd.Parameters.Add("Obj01", SqlDbType.VarBinary)
                    ' The stored value is the text of (first four digits - 1395)*365 + inddate,
                    ' encoded as UTF-8 bytes. For "14000915", this is 5*365 + 261 = 2086, stored
                    ' as the bytes of "2086".
                    Cmd.Parameters("Obj01").Value = objEncoding.GetBytes(CStr((CType(wref.Substring(0, 4), Double) - 1395) * 365 + inddate))

                    ' The insert is tried first. If it throws for any reason, the same @Obj01
                    ' parameter is reused by the update below, so the row with ObjID 6 is either
                    ' created or overwritten.
                    Cmd.CommandText = "insert into Objects (ObjID,Object01) values(06,@Obj01)"
                    Try
                        Cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ' If this update also fails, the outer Catch reports the error under the
                        ' save-error caption.
                        Cmd.CommandText = "update Objects Set Object01=@Obj01 where ObjID=06"
                        Dim k As Integer = Cmd.ExecuteNonQuery
                    End Try

                    MyConnection.Close()
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
                Catch ex As Exception
                    Dim Ans As MsgBoxResult
                    Ans = MsgBox(ex.Message, MsgBoxStyle.Exclamation, "خطا در ذخیره اطلاعات")
                End Try
            End Using

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles the same sixteen CheckedChanged events as the CheckBox-typed AppSetOnOff, but has an
    ''' empty body.
    ''' </summary>
    Private Sub AppSetOnOff(sender As Object, e As EventArgs) Handles CBAccounting.CheckedChanged, CBStore.CheckedChanged, CBKiosk.CheckedChanged, CBGift.CheckedChanged, CBPackage.CheckedChanged, CBPacking.CheckedChanged, CBScoop.CheckedChanged, CBIngredient.CheckedChanged, CBBespoken.CheckedChanged, CBTablet.CheckedChanged, CBGood.CheckedChanged, CBOrdering.CheckedChanged, CBPayroll.CheckedChanged, CBCustomerCourier.CheckedChanged, CBSaloonTablePager.CheckedChanged, CBSMS.CheckedChanged

    End Sub

    ''' <summary>
    ''' Nine of these buttons, PassButt through PrinterIPButt, are also handled by ButtonClickRelay,
    ''' which calls CheckServerLogin.
    ''' </summary>
    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles PassButt.Click, SQLServerComputerName.Click, SQLServerInstanceName.Click, SmillingPortButt.Click, BoardPortButt.Click, DataBaseName.Click, CashEnabledButt.Click, StandByTimeIntervalButt.Click, PrinterIPButt.Click, SecurityLevel.Click, PrinterNameButt.Click, ElsePrintButt.Click, FastPrint.Click, UserButt.Click, LastUpdateButt.Click, Touch.Click, POSIPButt.Click, WebCamButt.Click, SMSButt.Click, POSEnabledButt.Click, DisplayTypeButt.Click, PriceUnitButt.Click, ImageNecessaryButt.Click, PrintTypeButt.Click, PhoneButt.Click, TestStatusButt.Click, KioskPrintButt.Click, LanguageButt.Click, BarcodeOrGoodIDButt.Click, StoreIDButt.Click, MelliCodeButt.Click, BonEnabledButt.Click, CreditEnabledButt.Click, PartnerComButt.Click, AmountCheckingButt.Click, GetGuestNumberButt.Click, ExibitionModeButt.Click, WeightModeButt.Click, GetTableNumberButt.Click, TrailButt.Click, GetLogButt.Click, POSTestButt.Click, NewVerificationButt.Click

    End Sub

    ''' <summary>
    ''' The module switches are loaded as the form loads.
    ''' </summary>
    Private Sub FormLoadRelay(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadModuleSwitches()
    End Sub

    ''' <summary>
    ''' The sender is cast to Button, so only Button controls may be wired to this handler.
    ''' </summary>
    Private Sub ButtonClickRelay(sender As Object, e As EventArgs) Handles PassButt.Click, SQLServerComputerName.Click, SQLServerInstanceName.Click, SmillingPortButt.Click, BoardPortButt.Click, DataBaseName.Click, CashEnabledButt.Click, StandByTimeIntervalButt.Click, PrinterIPButt.Click
        CheckServerLogin(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' The click is forwarded without passing the sender or the event arguments.
    ''' </summary>
    Private Sub BrowseClickRelay(sender As Object, e As EventArgs) Handles BrowsButt.Click
        BrowsButt_Click()
    End Sub

    ''' <summary>
    ''' Key presses in the five SQL Server login fields are sent to LoginFieldKeyDown, with the
    ''' sender cast to TextBox and the KeyEventArgs passed through.
    ''' </summary>
    Private Sub TextBoxKeyDownRelay(sender As Object, e As KeyEventArgs) Handles SQLServerUsernameText.KeyDown, SQLServerPasswordText.KeyDown, SQLServerComputerNameText.KeyDown, SQLServerInstanceNameText.KeyDown, DataBaseNameText.KeyDown
        LoginFieldKeyDown(CType(sender, TextBox), e)
    End Sub
End Class
