' Wraps SQL Server access for the program. One general routine runs caller-supplied SQL text, and
' each of the others calls one fixed stored procedure with typed parameters. Every routine builds
' its own SqlConnection from BaseConnectionString inside a Using block, so no connection is kept
' between calls. Failures to open a connection are reported through the shared DbFailure fields
' and, in most procedure routines, through SaleInvoices.DatabaseConnected. Other exceptions go to
' WriteErrorLog and become a False or Nothing result, so callers must check both the result and
' those fields.
Namespace A
Partial Module PosDatabase
	''' <summary>
	''' Read from the application settings when the module is first used. Being a public field, it
	''' can be reassigned, and each routine reads it afresh when it builds its connection.
	''' </summary>
	Public BaseConnectionString As String = My.Settings.ConnectionString
	''' <summary>
	''' Set together with DbFailureMessage and DbFailureStyle when a stored-procedure routine cannot
	''' open its connection. Nothing here clears it, so it keeps the title of the last such failure.
	''' </summary>
	Public DbFailureTitle As String
	''' <summary>
	''' RunSqlText and cd7aef1f0aa545dd60e71bc05ced7768e reset this to empty at the start of each
	''' call, so after either of them an empty value means that call had no open failure. The other
	''' routines only ever overwrite it.
	''' </summary>
	Public DbFailureMessage As String
	''' <summary>
	''' Dialog style set beside the title and message when a connection fails: Critical
	''' and right-to-left reading combined.
	''' </summary>
	Public DbFailureStyle As MsgBoxStyle

	''' <summary>
	''' Returns an Object whose type depends on the path: True after a non-query, a DataTable when
	''' returnTable is set, and False on an open failure in either mode. The outer Catch returns
	''' False or Nothing depending on returnTable, so callers must test the type before casting.
	''' </summary>
	Public Function RunSqlText(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True)
		Try
			' The ten Replace calls run left to right on the caller's text, so each one sees the
			' output of the ones before it, and reordering them can change the final SQL. The
			' original sqlText stays unchanged for the error log below.
			Dim cleanedSql As String = sqlText.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776194), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(25083)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776197), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168231)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776200), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168268)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776203), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168305)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776208), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168345)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776211), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168385)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776214), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168365)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776217), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(168325)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776220), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(20714)).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776223), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781))
			' Set after the text is rewritten, so a failure in Replace (for example a Nothing
			' sqlText) reaches the outer Catch before the cursor changes.
			MainWindowAccess.ProgramWindows.MainScreen.Cursor = Cursors.WaitCursor
			DbFailureMessage = ""
			Dim table As New DataTable
			Dim connectionString As String = BaseConnectionString
			Dim timeoutPart As String
			' The default of 30 adds nothing to the connection string. Any other value appends the
			' fetched text followed by the number, so timeout 120 gives BaseConnectionString &
			' that text & 120, and the same value also becomes CommandTimeout.
			If timeout = 30 Then
				timeoutPart = ""
			Else
				timeoutPart = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776226) & timeout
			End If
			Using connection As New Data.SqlClient.SqlConnection(connectionString & timeoutPart)
				Dim command As New SqlClient.SqlCommand
				command.Connection = connection
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				command.CommandType = CommandType.Text
				' CommandTimeout is an Integer, so the UInteger is converted here. A value above
				' Integer.MaxValue overflows and lands in the outer Catch.
				command.CommandTimeout = timeout
				Try
					' Only the non-query path opens the connection here; for a table,
					' SqlDataAdapter.Fill opens a closed connection and closes it again
					' afterwards. With openConnection False on the non-query path, the new
					' connection stays closed, so ExecuteNonQuery throws and the call ends in the
					' outer Catch with False.
					If openConnection And Not returnTable Then connection.Open()
				Catch openEx As Exception
					' An open failure is not logged. It sets only the message, restores the cursor
					' and returns False, even when the caller asked for a table.
					DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776243)
					MainWindowAccess.ProgramWindows.MainScreen.Cursor = Cursors.Default
					Return False
				End Try
				command.CommandText = cleanedSql
				If returnTable = False Then
					' The affected-row count is not passed back; success is reported only as True.
					Dim affected As Integer = command.ExecuteNonQuery()
					MainWindowAccess.ProgramWindows.MainScreen.Cursor = Cursors.Default
					Return True
				Else
					table = New DataTable
					Dim rowCount As Integer = adapter.Fill(table)
					MainWindowAccess.ProgramWindows.MainScreen.Cursor = Cursors.Default
					If closeConnection And Not returnTable Then connection.Close()
					Return table
				End If
			End Using
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776288)
			WriteErrorLog(ex, showError)
			' When the error message contains the fetched text, a second log entry carries the
			' original, unrewritten sqlText. That entry passes False where the first call passed
			' showError.
			If ex.Message.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776311)) Then WriteErrorLog(New System.Exception(sqlText), False)
			' Outer failures keep the two result shapes apart, False for a non-query and Nothing
			' for a table, unlike the open-failure path above.
			If returnTable = False Then
				Return False
			Else
				Return Nothing
			End If
		End Try
	End Function
	''' <summary>
	''' Runs a fixed stored procedure with two Int parameters. It returns True on success, False
	''' when the connection cannot be opened and Nothing after any other exception, so a test for
	''' False alone does not catch the last case.
	''' </summary>
	Public Function cd7aef1f0aa545dd60e71bc05ced7768e(ByVal primaryId As Integer, ByVal secondaryId As Integer)
		Try
			DbFailureMessage = ""
			Dim table As New DataTable
			Using connection As New Data.SqlClient.SqlConnection(BaseConnectionString)
				Dim command As New SqlClient.SqlCommand
				command.Connection = connection
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				command.Parameters.Clear()
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354)).Value = primaryId
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776371), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776371)).Value = secondaryId
				command.CommandType = CommandType.StoredProcedure
				Try
					' An open failure here only sets DbFailureMessage and writes no log. Unlike
					' the other procedure routines, it leaves DbFailureTitle, DbFailureStyle and
					' SaleInvoices.DatabaseConnected untouched.
					connection.Open()
				Catch openEx As Exception
					DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776243)
					Return False
				End Try
				command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776382)
				Dim affected As Integer = command.ExecuteNonQuery()
				Return True
			End Using
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776407)
			WriteErrorLog(ex, True)
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Runs a fixed stored procedure with a UniqueIdentifier parameter and a Bit parameter fixed at
	''' True. It returns the result set as a DataTable, or Nothing on any failure.
	''' </summary>
	Public Function c7b2df992722c81c4be62eaaa86707be2(ByVal recordGuid As Guid) As DataTable
		Try
			Dim table As New DataTable
			Using connection As New Data.SqlClient.SqlConnection(BaseConnectionString)
				Dim command As New SqlClient.SqlCommand
				command.Connection = connection
				command.CommandType = CommandType.StoredProcedure
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				Try
					connection.Open()
				Catch openEx As Exception
					' The same open-failure block appears in the next routine and in the last two.
					' It logs without showing the error, marks SaleInvoices.DatabaseConnected
					' False and fills all three DbFailure fields for the caller to display.
					openEx.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776434)
					WriteErrorLog(openEx, False)
					SaleInvoices.DatabaseConnected = False
					DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
					DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
					DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
					Return Nothing
				End Try
				' Set only once the open succeeds, so in these routines the flag follows the
				' outcome of the latest open attempt.
				SaleInvoices.DatabaseConnected = True
				command.Parameters.Clear()
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776459), SqlDbType.UniqueIdentifier)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776459)).Value = recordGuid
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776476), SqlDbType.Bit)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776476)).Value = True
				command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776495)
				' The connection is already open, so Fill leaves it open; the explicit Close and
				' the end of the Using both release it.
				adapter.Fill(table)
				connection.Close()
				Return table
			End Using
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148855)
			WriteErrorLog(ex, True)
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Follows the same pattern with a single Int parameter. The Catch tags the exception with the
	''' same fetched text used as the procedure name.
	''' </summary>
	Public Function c6673edc5b6c82c7f3941168274b8cb36(ByVal recordId As Integer) As DataTable
		Try
			Dim table As New DataTable
			Using connection As New Data.SqlClient.SqlConnection(BaseConnectionString)
				Dim command As New SqlClient.SqlCommand
				command.Connection = connection
				command.CommandType = CommandType.StoredProcedure
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				Try
					connection.Open()
				Catch openEx As Exception
					openEx.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776518)
					WriteErrorLog(openEx, False)
					SaleInvoices.DatabaseConnected = False
					DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
					DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
					DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
					Return Nothing
				End Try
				SaleInvoices.DatabaseConnected = True
				command.Parameters.Clear()
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776565), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776565)).Value = recordId
				command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776590)
				Dim rowCount As Integer = adapter.Fill(table)
				connection.Close()
			End Using
			Return table
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776590)
			WriteErrorLog(ex, True)
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Unlike its neighbours, this routine never calls Open, because Fill opens and closes the
	''' connection itself. A connection failure therefore reaches the outer Catch, is logged with
	''' display and returns Nothing, leaving the DbFailure fields as they were.
	''' </summary>
	Public Function cb9d9c2caeef0930cc00420834296587d(ByVal parentId As Integer, ByVal recordId As Integer) As DataTable
		Try
			Dim table As New DataTable
			Using connection As New Data.SqlClient.SqlConnection(BaseConnectionString)
				Dim command As New SqlClient.SqlCommand
				command.Connection = connection
				command.CommandType = CommandType.StoredProcedure
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				' Set to True before any connection attempt, so after this call it does not show
				' whether the server was reached.
				SaleInvoices.DatabaseConnected = True
				command.Parameters.Clear()
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776670), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776670)).Value = parentId
				' This parameter name is the same fetched text used for the first parameter of
				' cd7aef1f0aa545dd60e71bc05ced7768e and for the single parameter of the last two
				' routines.
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354)).Value = recordId
				command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776691)
				Dim rowCount As Integer = adapter.Fill(table)
			End Using
			Return table
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776691)
			WriteErrorLog(ex, True)
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Runs a fixed stored procedure for one record id as a non-query. It returns True on success
	''' and False on an open failure or any later exception.
	''' </summary>
	Public Function cb1466141523dee6f1d98d252ec5fbe2a(ByVal recordId As Integer) As Boolean
		Try
			' The connection string gets an extra fetched suffix, shared with
			' cbc0759ed2097651c284e872badcede75, and CommandTimeout is raised to 240 seconds from
			' the SqlCommand default of 30.
			Using connection As New Data.SqlClient.SqlConnection(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776724))
				Dim command As New SqlClient.SqlCommand
				command.Connection = connection
				command.CommandTimeout = 240
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				Try
					connection.Open()
				Catch openEx As Exception
					openEx.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776747)
					WriteErrorLog(openEx, False)
					SaleInvoices.DatabaseConnected = False
					DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
					DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
					DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
					Return False
				End Try
				SaleInvoices.DatabaseConnected = True
				command.CommandType = CommandType.StoredProcedure
				command.Parameters.Clear()
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354)).Value = recordId
				command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776784)
				' The affected-row count is discarded; True means only that no exception was
				' raised.
				Dim affected As Integer = command.ExecuteNonQuery()
				connection.Close()
			End Using
			Return True
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776811)
			WriteErrorLog(ex, True)
			Return False
		End Try
	End Function
	''' <summary>
	''' Has the same shape as cb1466141523dee6f1d98d252ec5fbe2a with a different procedure name,
	''' which also serves as the Source tag in the Catch.
	''' </summary>
	Public Function cbc0759ed2097651c284e872badcede75(ByVal recordId As Integer) As Boolean
		Try
			Using connection As New Data.SqlClient.SqlConnection(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776724))
				Dim command As New SqlClient.SqlCommand
				command.CommandTimeout = 240
				command.Connection = connection
				Dim adapter As New SqlClient.SqlDataAdapter(command)
				Try
					connection.Open()
				Catch openEx As Exception
					openEx.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776846)
					WriteErrorLog(openEx, False)
					SaleInvoices.DatabaseConnected = False
					DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
					DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
					DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
					Return False
				End Try
				SaleInvoices.DatabaseConnected = True
				command.CommandType = CommandType.StoredProcedure
				command.Parameters.Clear()
				command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354), SqlDbType.Int)
				command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354)).Value = recordId
				command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776879)
				command.ExecuteNonQuery()
				connection.Close()
			End Using
			Return True
		Catch ex As Exception
			ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776879)
			WriteErrorLog(ex, True)
			Return False
		End Try
	End Function
End Module
End Namespace
