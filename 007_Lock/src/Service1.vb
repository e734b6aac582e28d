' Runs as a Windows service that loads SQL Server connection settings from a local Access file at
' start-up and then, every ten seconds, checks the lock through GreenLock before writing a hash of
' the server's current date into a database. OnStart restores AppSett.mdb and calls
' ReadFromAppSet, which replaces the shared Connstr (a Jet connection string) with a SQL Server
' one, then starts the timer. If the settings cannot be read, the process ends. Each timer tick
' calls CheckForLock and, on success, passes the string from GiveDateWeek to UpdateStore. The
' methods share Connstr, msg, the path fields and the ErrorTxt.txt log, where most failures are
' appended.
Imports System.ServiceProcess
Imports System.Text
Imports System.IO
Imports System.Timers
Imports System.Security
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Service1
    Inherits System.ServiceProcess.ServiceBase

    Dim Closeval As Boolean
    ''' <summary>
    ''' With the default AutoReset, this fires every 10000 ms once OnStart enables it, and OnStop
    ''' halts it.
    ''' </summary>
    Private WithEvents Tim As New System.Timers.Timer(10000)

    ''' <summary>
    ''' A single SHA1 instance that UpdateStore reuses on every tick to hash the date string.
    ''' </summary>
    Dim Hasher As SHA1 = SHA1.Create()
    Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The main entry point for the process
    <MTAThread()> <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' As noted in the Sub New the ServiceBase represents the
        ' Windows NT service
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the UserService Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the UserService Designer
    'It can be modified using the UserService Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.ServiceName = "Service1"
    End Sub


    Protected Overrides Sub OnStart(ByVal args() As String)
        Try
            ' Both paths point to the executable's folder with a trailing backslash, so file names
            ' below are appended directly.
            TxtFilePath = My.Application.Info.DirectoryPath & "\"
            AppPath = My.Application.Info.DirectoryPath & "\"
            If (Not File.Exists(TxtFilePath & "ErrorTxt.txt")) Then
                File.Create(TxtFilePath & "ErrorTxt.txt").Close()
            End If
            ' Logs the folder path, and the "1" after ReverseFile marks in the log how far
            ' start-up got.
            My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", My.Application.Info.DirectoryPath & Environment.NewLine, True)
            Connstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppPath & "AppSett.mdb;Persist Security Info=True;Jet OLEDB:Database Password='YOUR_DB_PASSWORD'"

            ' AppSett.mdb has to exist from here until BuildTelsarexFormatFile has had the chance
            ' to run. DeleteOriginalFile removes it right after.
            ReverseFile(AppPath & "Appett.ASI", AppPath & "AppSett.mdb")
            My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", "1" & Environment.NewLine, True)

            ' This must run while AppSett.mdb exists and before the timer starts, because it reads
            ' through the Jet Connstr and leaves Connstr holding the SQL Server string that the
            ' timer methods use.
            Dim Check As Boolean = ReadFromAppSet()
            If Not Microsoft.VisualBasic.FileIO.FileSystem.FileExists(AppPath & "Appett.ASI") Then
                BuildTelsarexFormatFile(AppPath & "AppSett.mdb", AppPath & "Appett.ASI")
            End If
            DeleteOriginalFile(AppPath & "AppSett.mdb")
            ' A failed settings read logs msg, and End ends the whole process at once, so the
            ' timer never starts.
            If Check = False Then
                My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", msg & Environment.NewLine, True)
                End
            End If
            Tim.Enabled = True
            Tim.Start()
        Catch ex As Exception
            ' Any exception here is only logged, so the service still counts as started even if
            ' the timer was never enabled.
            My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", ex.Message & Environment.NewLine, True)

        End Try

    End Sub

    Protected Overrides Sub OnStop()
        Tim.Stop()

    End Sub

    ''' <summary>
    ''' Returns True only when the database opens, a non-null SecurityLevel row exists and no
    ''' exception occurs; the value of SecurityLevel itself is not compared.
    ''' </summary>
    Function ReadFromAppSet() As Boolean
        Try

            Dim Check As Boolean = False
            Using Dbcon As New OleDbConnection(Connstr)
                Dim DtSign As New DataTable
                Dim DtSignCopy As New DataTable
                Dim Cmd As New OleDbCommand
                Cmd.Connection = Dbcon
                ' 1 is CommandType.Text.
                Cmd.CommandType = 1
                ' The adapter holds this one command, so each change to CommandText before a Fill
                ' runs the new query.
                Dim DtAdp As New OleDbDataAdapter(Cmd)
                Try
                    My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", AppPath & "AppSett.mdb" & Environment.NewLine, True)
                    ' If the open fails, msg is set and Exit Function returns the Boolean default,
                    ' False; the Using block still disposes the connection.
                    Dbcon.Open()
                Catch Ex As Exception
                    msg = "اطلاعات اولیه موجود نمی‌باشد!"
                    Check = True
                    Exit Function
                End Try

                Cmd.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='SecurityLevel'"
                DtSign = New DataTable()
                DtAdp.Fill(DtSign)
                msg = "نرم افزار شما نا معتبر است!"
                If DtSign.Rows.Count > 0 Then
                    If DtSign.Rows(0)(0) Is Nothing Then
                        Check = True
                    End If
                    If DtSign.Rows(0)(0) Is DBNull.Value Then
                        Check = True
                    End If
                Else
                    Check = True
                End If
                Cmd.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='SQLServerComputerName'"
                DtSign = New DataTable()
                DtAdp.Fill(DtSign)
                ' Only the first row is used, and a DBNull value becomes an empty string; with no
                ' row, the field keeps its earlier value.
                For Each Dr As DataRow In DtSign.Rows
                    If Not Dr(0) Is DBNull.Value Then
                        SQLServerComputerName = CStr(Dr(0))
                    Else
                        SQLServerComputerName = ""
                    End If
                    Exit For
                Next

                Cmd.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='SQLServerInstanceName'"
                DtSign = New DataTable()
                DtAdp.Fill(DtSign)
                For Each Dr As DataRow In DtSign.Rows
                    If Not Dr(0) Is DBNull.Value Then
                        SQLServerInstanceName = CStr(Dr(0))
                    Else
                        SQLServerInstanceName = ""
                    End If
                    Exit For
                Next

                Cmd.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='SQLServerUsername'"
                DtSign = New DataTable()
                DtAdp.Fill(DtSign)
                ' There is no DBNull check here, so a null value makes CStr throw, and the outer
                ' catch logs it and returns False.
                For Each Dr As DataRow In DtSign.Rows
                    SQLServerUsername = CStr(Dr(0))
                    Exit For
                Next

                Cmd.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='SQLServerPassword'"
                DtSign = New DataTable()
                DtAdp.Fill(DtSign)
                For Each Dr As DataRow In DtSign.Rows
                    SQLServerPassword = CStr(Dr(0))
                    Exit For
                Next

                Cmd.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='DatabaseName'"
                DtSign = New DataTable()
                DtAdp.Fill(DtSign)
                For Each Dr As DataRow In DtSign.Rows
                    DatabaseName = CStr(Dr(0))
                    Exit For
                Next
                Dbcon.Close()

                ' Computer and instance names are joined with nothing between them, so the
                ' instance value must carry its own separator: "SRV" and "\SQLEXPRESS" give
                ' "SRV\SQLEXPRESS".
                Connstr = "Data Source = " & SQLServerComputerName & SQLServerInstanceName & "; Initial Catalog = " & DatabaseName & ";uid = " & SQLServerUsername & "; password = " & SQLServerPassword & ";"

                If Connstr = "" Then
                    msg = "خطای تنظیمات!"
                End If
            End Using

            ' Connstr has already been replaced even when False is returned.
            If Check Then
                Return False

            End If

            Return True
        Catch ex As Exception
            My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", ex.Message & Environment.NewLine, True)
            Return False
        End Try
    End Function

    Function CheckForLock() As Boolean
        Dim PortType As Integer = -1 ' Current Port type is USB!

        Dim PortNo As Integer = -1 ' Port Number is automatic !

        Dim ErrorCode As Integer

        Dim DongleName As String

        Dim K1() As Byte = New Byte(15) {}

        Dim K2() As Byte = New Byte(15) {}

        ' Init values we want to encrypt or decrypted

        ' By default they are empty

        Dim R1() As Byte = New Byte(7) {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}

        Dim W1() As Byte = New Byte(7) {}

        Dim EncryptedData As String

        Try

            ' Init lock (The master password you got from Green 

            ' When we buy HASP we got a letter telling the master password )

            ErrorCode = GreenLock.InitLock("YOUR_MASTER_PASSWORD")

            ' An InitLock return of 0 is treated as success.
            If ErrorCode = 0 Or PortType = 0 Then

                ' Change Keys

                DongleName = GreenLock.GetDongleName()

                GreenLock.SetKeys(K1, K2)


                ' Encrypt data

                EncryptedData = GreenLock.EncryptData(R1)

                ' Decrypt data

                W1 = GreenLock.DecryptData(EncryptedData)

                Dim _Data As Byte

                _Data = &H5F

                GreenLock.WriteByteToMem(12, _Data)

                _Data = 0

                _Data = GreenLock.ReadByteFromMem(12)

                ' True is returned whenever every GreenLock call finishes without throwing; the
                ' decrypted bytes and the byte read back from offset 12 are not compared with what
                ' was written.
                Return True

            Else


                Return False

            End If

        Catch ex As Exception
            ' A GreenLock exception goes into msg rather than the log file.
            msg = ex.Message
            Return False
        End Try
    End Function

    Private Sub Tim_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Tim.Elapsed
        ' msg is cleared on each tick, so it only holds messages from this run.
        msg = ""


        If CheckForLock() Then

            ' The return value of UpdateStore is ignored; its failures reach ErrorTxt.txt only
            ' through its own catch.
            UpdateStore(GiveDateWeek())

        Else
            My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", "not" & Environment.NewLine, True)

        End If


    End Sub

    Function UpdateStore(ByVal _Date As String)
        Try
            Using Dbcon As New SqlConnection(Connstr)
                Dim Cmd As New SqlCommand
                Cmd.Connection = Dbcon
                Cmd.CommandType = 1
                Try
                    Dbcon.Open()
                Catch Ex As Exception
                    ' A failed open sets msg and returns False without writing to the log.
                    msg = "به سرور وصل نمی‌باشد!"
                    Return False
                End Try
                Cmd.Parameters.Clear()
                ' The parameter receives the 20-byte SHA-1 of the ASCII bytes of _Date; the
                ' fallback "0:0" from GiveDateWeek is hashed the same way.
                Cmd.Parameters.Add("@StoreVal", SqlDbType.VarBinary)
                Cmd.Parameters("@StoreVal").Value = Hasher.ComputeHash(Encoding.ASCII.GetBytes(_Date))
                ' With no WHERE clause, every row in Store gets the same value.
                Cmd.CommandText = "UPDATE Store SET StoreVal=@StoreVal"
                Cmd.ExecuteNonQuery()
                Dbcon.Close()
            End Using

            Return True
        Catch ex As Exception
            msg = ex.ToString
            My.Computer.FileSystem.WriteAllText(TxtFilePath & "ErrorTxt.txt", msg & Environment.NewLine, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a twelve-character stamp from the SQL Server clock: Persian year, two-digit month and
    ''' day, two-digit hour and minute, with seconds dropped. Any failure returns "0:0".
    ''' </summary>
    Function GiveDateWeek() As String
        Dim date6 As String = "0:0"
        Dim RunDate As Date
        Using SqlDb As New SqlConnection(Connstr)
            Dim Cmd As New SqlCommand
            Cmd.Connection = SqlDb
            Cmd.CommandType = 1

            Dim DtAdp As New SqlDataAdapter(Cmd)

            Try
                SqlDb.Open()
                Dim DtTemp As New DataTable
                ' Style 108 gives hh:mi:ss and style 111 gives yyyy/mm/dd, so TimeOnly splits on
                ' colons and DateOnly parses as a date.
                Cmd.CommandText = "SELECT LTRIM(RIGHT(CONVERT(VARCHAR(20), GETDATE(), 108), 8)) AS TimeOnly,CONVERT(VARCHAR(12),GETDATE(),111) AS DateOnly"
                DtAdp.Fill(DtTemp)
                For Each Dr As DataRow In DtTemp.Rows
                    ' If no row comes back, RunDate keeps Date's default, which lies before the
                    ' range PersianCalendar supports, so the calls below throw and the catch
                    ' returns "0:0".
                    RunDate = Convert.ToDateTime(Dr("DateOnly"))
                    date6 = CStr(Dr("TimeOnly"))
                Next

                Dim s As New Globalization.PersianCalendar
                Dim h As New Globalization.HijriCalendar
                Dim StrArr(4) As String
                StrArr(0) = s.GetYear(RunDate).ToString
                ' Adding 100 and dropping the first character zero-pads to two digits: month 7
                ' becomes 107, then "07".
                StrArr(1) = (s.GetMonth(RunDate) + 100).ToString.Substring(1)
                StrArr(2) = (s.GetDayOfMonth(RunDate) + 100).ToString.Substring(1)
                ' The hour goes through CDbl for the same padding, so "09" becomes 9, then 109,
                ' then "09"; the minutes are taken as SQL Server wrote them.
                StrArr(3) = (CDbl(date6.Split(":")(0)) + 100).ToString.Substring(1)
                StrArr(4) = date6.Split(":")(1)

                Return String.Concat(StrArr)
            Catch ex As Exception
                Return "0:0"
            End Try
        End Using

    End Function


End Class
