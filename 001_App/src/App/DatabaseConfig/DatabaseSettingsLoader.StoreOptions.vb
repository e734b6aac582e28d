' Reads one result set from SQL Server and copies its column values into the shared Options,
' SharedHelpers.Options and SharedHelpers.Features settings, then checks an activation rule before
' reporting success. LoadRecords opens a connection built from ConnectionString, fills a
' DataTable, closes the connection, and only then walks the rows, so every value is applied after
' the database work is finished. Failures are reported back through shared state rather than
' exceptions: IsSaved, ErrorTitle, ErrorMessage and DialogStyle are set for the caller, and the
' function returns False. Any exception thrown while the rows are applied is logged and also ends
' in False.
Imports System.Configuration.Install
Imports System
Imports System.IO
Imports Microsoft.Win32
Imports System.Security
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient
Imports System.Linq
Imports System.ComponentModel
Imports System.Drawing
Imports Microsoft.VisualBasic.CompilerServices

Namespace App.DatabaseConfig
Partial Module DatabaseSettingsLoader
    ''' <summary>
    ''' Returns True when every row has been applied and no activation rule rejected it. Returns
    ''' False on a connection failure, an activation failure or any exception. Settings applied
    ''' before a failure stay applied, because Options is updated field by field as each row is
    ''' read.
    ''' </summary>
    Public Function LoadRecords() As Boolean
        Try
            Dim cExpiredUsers = New DataTable

            ' The connection string is ConnectionString with a resource string appended. Disposal
            ' at End Using closes the connection even if the Fill call throws.
            Using ConnectionToUse As New SqlConnection(ConnectionString & ResourceStrings.ReadString(2766))
                Dim cQueryTotal As New SqlCommand
                cQueryTotal.Connection = ConnectionToUse
                cQueryTotal.CommandType = CommandType.Text
                Dim cQueryAdapterTotal As New SqlDataAdapter(cQueryTotal)

                Try
                    ConnectionToUse.Open()
                    ' IsSaved records whether the connection could be opened. It is set to True
                    ' here and to False in the handler below, so callers can read it after either
                    ' outcome.
                    SharedHelpers.IsSaved = True
                Catch ex As Exception
                    LogException(ex)
                    SharedHelpers.IsSaved = False
                    ' The title, message and dialog style are only stored in shared fields. The
                    ' caller shows them, since this method never displays anything itself.
                    ErrorTitle = ResourceStrings.ReadString(1)
                    ErrorMessage = ResourceStrings.ReadString(1886)
                    DialogStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return False
                End Try

                cQueryTotal.CommandText = ResourceStrings.ReadString(2787)
                cExpiredUsers = New DataTable
                ' Fill opens nothing here because the connection is already open, and the whole
                ' result set is buffered into cExpiredUsers before the connection closes.
                Dim n As Integer = cQueryAdapterTotal.Fill(cExpiredUsers)

                ConnectionToUse.Close()
            End Using

            ' Every row writes to the same shared settings, so when there are several rows, the
            ' last non-null value for each column wins. With zero rows the loop does nothing and
            ' the method returns True with the settings left unchanged.
            For Each cExpiredUser As DataRow In cExpiredUsers.Rows
                If cExpiredUser.Item(ResourceStrings.ReadString(2828)) IsNot DBNull.Value Then
                    Options.Label = CStr(cExpiredUser.Item(ResourceStrings.ReadString(2828)))
                End If
                ' Columns tested with Columns.Contains are optional, and their setting is skipped
                ' when the column is absent. Columns read without that test must exist, because
                ' Item throws for an unknown column name and the outer handler then returns False.
                If cExpiredUser.Table.Columns.Contains(ResourceStrings.ReadString(2847)) AndAlso cExpiredUser.Item(ResourceStrings.ReadString(2847)) IsNot DBNull.Value Then Options.Description = CStr(cExpiredUser.Item(ResourceStrings.ReadString(2847)))
                If cExpiredUser.Table.Columns.Contains(ResourceStrings.ReadString(2872)) AndAlso cExpiredUser.Item(ResourceStrings.ReadString(2872)) IsNot DBNull.Value Then Options.Price = CDec(cExpiredUser.Item(ResourceStrings.ReadString(2872)))
                If cExpiredUser.Item(ResourceStrings.ReadString(2899)) IsNot DBNull.Value Then Options.Sequence = CInt(cExpiredUser.Item(ResourceStrings.ReadString(2899)))
                If cExpiredUser.Item(ResourceStrings.ReadString(2918)) IsNot DBNull.Value Then Options.Reference = CStr(cExpiredUser.Item(ResourceStrings.ReadString(2918)))
                If cExpiredUser.Item(ResourceStrings.ReadString(2941)) IsNot DBNull.Value Then Options.Tag = CStr(cExpiredUser.Item(ResourceStrings.ReadString(2941)))
                If cExpiredUser.Item(ResourceStrings.ReadString(2978)) IsNot DBNull.Value Then Options.Key = CStr(cExpiredUser.Item(ResourceStrings.ReadString(2978)))
                If cExpiredUser.Table.Columns.Contains(ResourceStrings.ReadString(3011)) AndAlso cExpiredUser.Item(ResourceStrings.ReadString(3011)) IsNot DBNull.Value Then Options.Token = CStr(cExpiredUser.Item(ResourceStrings.ReadString(3011)))
                If cExpiredUser.Table.Columns.Contains(ResourceStrings.ReadString(3050)) AndAlso cExpiredUser.Item(ResourceStrings.ReadString(3050)) IsNot DBNull.Value Then Options.Code = CStr(cExpiredUser.Item(ResourceStrings.ReadString(3050)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3079)) IsNot DBNull.Value Then Options.Channel = CShort(cExpiredUser.Item(ResourceStrings.ReadString(3079)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3106)) IsNot DBNull.Value Then Options.Terminal = CShort(cExpiredUser.Item(ResourceStrings.ReadString(3106)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3133)) IsNot DBNull.Value Then Options.Height = CInt(cExpiredUser.Item(ResourceStrings.ReadString(3133)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3152)) IsNot DBNull.Value Then
                    ' The column value must be a Byte array. Any other type makes CType throw, and
                    ' the outer handler turns that into False.
                    Dim cArrayPhotoSerial As Byte() = CType(cExpiredUser.Item(ResourceStrings.ReadString(3152)), Byte())
                    Dim cMemoryStreamSerial As New MemoryStream(cArrayPhotoSerial)
                    ' Image.FromStream keeps reading from its stream, so the MemoryStream is not
                    ' disposed here and stays alive with Options.Logo.
                    Options.Logo = Image.FromStream(cMemoryStreamSerial)
                End If
                If cExpiredUser.Table.Columns.Contains(ResourceStrings.ReadString(3171)) AndAlso cExpiredUser.Item(ResourceStrings.ReadString(3171)) IsNot DBNull.Value Then Options.Index = CInt(cExpiredUser.Item(ResourceStrings.ReadString(3171)))
                If cExpiredUser.Table.Columns.Contains(ResourceStrings.ReadString(3194)) AndAlso cExpiredUser.Item(ResourceStrings.ReadString(3194)) IsNot DBNull.Value Then Options.Level = CInt(cExpiredUser.Item(ResourceStrings.ReadString(3194)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3221)) IsNot DBNull.Value Then Options.Layout.Path = CStr(cExpiredUser.Item(ResourceStrings.ReadString(3221)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3236)) IsNot DBNull.Value Then Options.Layout.Url = CStr(cExpiredUser.Item(ResourceStrings.ReadString(3236)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3253)) IsNot DBNull.Value Then Options.Layout.Tag = CStr(cExpiredUser.Item(ResourceStrings.ReadString(3253)))
                If cExpiredUser.Item(ResourceStrings.ReadString(3274)) IsNot DBNull.Value Then
                    ' Each byte holds up to eight flags, most significant bit first. Mod 2^(k+1)
                    ' keeps the low bits and dividing by 2^k moves bit k into the integer part.
                    ' For a byte of 200, 200 Mod 128 = 72 and 72 / 64 = 1.125, which is passed to
                    ' a Math member found by name from the resource strings before CBool converts
                    ' the result.
                    SharedHelpers.Options.ValidateInput = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 256) / 128}, Nothing, Nothing, Nothing))
                    SharedHelpers.Options.AllowOverride = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 128) / 64}, Nothing, Nothing, Nothing))
                    SharedHelpers.Options.NotifyOnError = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 64) / 32}, Nothing, Nothing, Nothing))
                    SharedHelpers.Options.LogDetails = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 32) / 16}, Nothing, Nothing, Nothing))
                    SharedHelpers.Options.SkipEmpty = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 16) / 8}, Nothing, Nothing, Nothing))
                    SharedHelpers.Options.RetryOnFailure = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 8) / 4}, Nothing, Nothing, Nothing))
                    SharedHelpers.Options.CloseOnFinish = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 4) / 2}, Nothing, Nothing, Nothing))
                    ' The lowest bit needs no division, so the Mod 2 result of 0 or 1 is passed as
                    ' is.
                    SharedHelpers.Options.ShowProgress = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {cExpiredUser.Item(ResourceStrings.ReadString(3274))(0) Mod 2}, Nothing, Nothing, Nothing))
                    ' The second byte is read only when a property of the column value, fetched by
                    ' a name from the resource strings through CallByName, is greater than 1.
                    ' Otherwise the flags below keep their previous values.
                    If CallByName(cExpiredUser.Item(ResourceStrings.ReadString(3274)), ResourceStrings.ReadString(3310), CallType.Get) > 1 Then
                        SharedHelpers.Options.CreateBackup = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(1) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SharedHelpers.Options.OverwriteExisting = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(1) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SharedHelpers.Options.Verbose = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(1) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SharedHelpers.Options.DryRun = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3274))(1) Mod 32) / 16}, Nothing, Nothing, Nothing))
                    End If
                End If
                ' The features column uses the same bit layout as the options column above. It has
                ' up to three bytes, and each extra byte is guarded by the same property check
                ' against 1 and then 2.
                If cExpiredUser.Item(ResourceStrings.ReadString(3323)) IsNot DBNull.Value Then
                    SharedHelpers.Features.ShowTotals = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 256) / 128}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.AllowRounding = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 128) / 64}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.ShowHeaders = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 64) / 32}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.EnableExport = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 32) / 16}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.EnableImport = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 16) / 8}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.AllowEdits = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 8) / 4}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.ShowFooter = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 4) / 2}, Nothing, Nothing, Nothing))
                    SharedHelpers.Features.AutoSave = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {cExpiredUser.Item(ResourceStrings.ReadString(3323))(0) Mod 2}, Nothing, Nothing, Nothing))
                    If CallByName(cExpiredUser.Item(ResourceStrings.ReadString(3323)), ResourceStrings.ReadString(3310), CallType.Get) > 1 Then
                        SharedHelpers.Features.AllowDelete = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.ShowHistory = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.ShowNotes = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.AllowSorting = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.AllowFiltering = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.ApplyDiscount = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.ApplyTax = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 4) / 2}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.UseDefaults = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {cExpiredUser.Item(ResourceStrings.ReadString(3323))(1) Mod 2}, Nothing, Nothing, Nothing))
                    End If
                    ' This test is separate from the one above rather than nested inside it, so
                    ' each extra byte is guarded only by its own count check.
                    If CallByName(cExpiredUser.Item(ResourceStrings.ReadString(3323)), ResourceStrings.ReadString(3310), CallType.Get) > 2 Then
                        SharedHelpers.Features.ShowWarnings = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 256) / 128}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.EnableLogging = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 128) / 64}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.UseCache = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 64) / 32}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.EnableNotifications = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 32) / 16}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.ConfirmOnSave = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 16) / 8}, Nothing, Nothing, Nothing))
                        SharedHelpers.Features.ShowSummary = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 8) / 4}, Nothing, Nothing, Nothing))
                        ' The third byte sets only seven flags, bits 7 through 1. Its lowest bit
                        ' is never read.
                        SharedHelpers.Features.[ReadOnly] = CBool(NewLateBinding.LateGet(Nothing, GetType(Math), ResourceStrings.ReadString(3299), New Object() {(cExpiredUser.Item(ResourceStrings.ReadString(3323))(2) Mod 4) / 2}, Nothing, Nothing, Nothing))
                    End If
                End If

                ' BitConverter.ToUInt64 reads the first eight bytes in the machine's byte order. A
                ' shorter array throws ArgumentException, which the outer handler turns into
                ' False.
                If cExpiredUser.Item(ResourceStrings.ReadString(3348)) IsNot DBNull.Value Then Options.Checksum = BitConverter.ToUInt64(CType(cExpiredUser.Item(ResourceStrings.ReadString(3348)), Byte()), 0)
                If cExpiredUser.Item(ResourceStrings.ReadString(3371)) IsNot DBNull.Value Then Options.Nonce = BitConverter.ToUInt64(CType(cExpiredUser.Item(ResourceStrings.ReadString(3371)), Byte()), 0)
                ' Because this uses And rather than AndAlso, IsActivationValid is called even when
                ' IsPrinted is False. Any side effects of that call therefore happen for every
                ' row.
                If Options.IsPrinted And Not IsActivationValid() Then
                    Dim cCurrentDate As CustomerDetails = LoadCurrentDate()
                    ' When this column is empty on a row that needs the check, the method fails
                    ' immediately with a resource message. Settings applied earlier in the loop
                    ' are kept.
                    If cExpiredUser.Item(ResourceStrings.ReadString(3392)) Is DBNull.Value Then
                        ErrorMessage = ResourceStrings.ReadString(3409)
                        Return False
                    ElseIf ((CDbl(cCurrentDate.FirstName) - 1395) * 365 + cCurrentDate.Rank - CDbl(Encoding.UTF8.GetString(CType(cExpiredUser.Item(ResourceStrings.ReadString(3392)), Byte())))) > Options.Retries Then
                        ErrorMessage = ResourceStrings.ReadString(3454)
                        Return False
                    Else
                        ' The raw bytes are kept in Options.Data only when the difference is
                        ' within Options.Retries.
                        Options.Data = CType(cExpiredUser.Item(ResourceStrings.ReadString(3392)), Byte())
                    End If
                ElseIf Options.IsOffline AndAlso Not IsActivationValid() Then
                    ErrorMessage = ResourceStrings.ReadString(3509)
                    Return False
                End If
            Next
            ' Reached only after every row has passed the activation checks.
            Return True
        Catch ex As Exception
            ' Source is replaced before logging, so the logged exception carries this resource
            ' string instead of the original source. The settings applied before the exception are
            ' not rolled back.
            ex.Source = ResourceStrings.ReadString(3536)
            LogException(ex)
            Return False
        End Try
    End Function
End Module
End Namespace
