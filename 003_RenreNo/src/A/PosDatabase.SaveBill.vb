' Saves one bill through a single SQL Server stored procedure call and returns whatever rows that
' procedure sends back. SaveBill first flattens the payment array into one delimited string, then
' opens a connection on BaseConnectionString and binds each argument to a named parameter. Before
' any parameter is built, it records whether the database could be reached in
' SaleInvoices.DatabaseConnected and the DbFailure fields. A connection failure and any later
' failure both return Nothing, so callers must treat Nothing as "not saved" and read those shared
' fields to tell the two apart.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports LanviRa
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports CalraRel
Imports System.Drawing.Text
Imports RenreNo

Namespace A
Partial Module PosDatabase

    ''' <summary>
    ''' Returns the DataTable filled from the procedure's first result set, or Nothing on any
    ''' failure. Callers can pass arguments in any order relative to the parameter list, because
    ''' every value is bound to a parameter by name. Zero integers and empty strings are not handled
    ''' the same way for every argument, so check the individual binding before changing what a
    ''' caller passes.
    ''' </summary>
    Function SaveBill(ByVal billId As Guid _
    , ByVal text1 As String, ByVal text2 As String _
    , ByVal text3 As String, ByVal text4 As String _
    , ByVal flag1 As Boolean, ByVal payments() As Payment _
    , ByVal number1 As Integer, ByVal number2 As Integer _
    , ByVal number3 As Integer, ByVal number4 As Integer _
    , ByVal billClient As SaleInvoices.CallerCustomer, ByVal number5 As Integer _
    , ByVal longValue1 As Long, ByVal number6 As Integer _
    , ByVal text5 As String, ByVal text6 As String _
    , ByVal text7 As String, ByVal text8 As String _
    , ByVal number7 As Integer, ByVal number8 As Integer _
    , ByVal text9 As String, ByVal number9 As Integer _
    , ByVal number10 As Integer, ByVal text10 As String _
    , ByVal text11 As String, ByVal longValue2 As Long _
    , ByVal number11 As Integer, ByVal longValue3 As Long _
    , ByVal text12 As String, ByVal flag2 As Boolean _
    , ByVal flag3 As Boolean, ByVal number12 As Integer _
    , ByVal number13 As Integer, ByVal number14 As Integer) As DataTable

        ' The outer handler catches anything thrown after the connection attempt, including a
        ' Nothing payments array or an error raised by the procedure. It turns each such failure
        ' into a logged Nothing result.
        Try
            ' Starts empty, so a bill with no payments sends an empty string rather than DBNull.
            Dim paymentList As String = ""
            ' Builds one entry per payment, placing the string at index 3485 between entries but
            ' not before the first. For two payments A and B the result is A's seven fields, then
            ' that entry separator, then B's seven fields.
            For i As Integer = 0 To payments.Length - 1
                If i > 0 Then paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                paymentList &= payments(i).PayBillTypeID
                ' Within an entry, the string at index 135191 goes before every field after
                ' PayBillTypeID, giving seven fields in a fixed order. The procedure has to split
                ' the fields in that same order, so reordering these lines changes which field it
                ' reads as amount, RRN and so on.
                paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & payments(i).Amount
                paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & payments(i).RRN
                paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & payments(i).AccountID
                paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & payments(i).DueDate
                paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & payments(i).Description
                paymentList &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & payments(i).PayTypeID
            Next
            ' Created before the connection opens, so even a procedure that returns no rows still
            ' yields an empty table rather than Nothing.
            Dim resultTable = New DataTable
            ' The Using block disposes the connection on every exit path, including the early
            ' Return in the open handler below and any exception raised inside the block.
            Using connection = New SqlConnection(BaseConnectionString)
                Dim command = New SqlCommand
                command.Connection = connection
                ' The adapter wraps the same command object, so parameters and CommandText set
                ' later on the command are what Fill executes.
                Dim adapter = New SqlDataAdapter(command)
                ' Opening is wrapped separately so an unreachable database is reported through the
                ' shared failure fields, not through the general handler at the end.
                Try : connection.Open() : Catch ex As Exception
                    ' On failure, the error is logged with False (the general handler passes True)
                    ' and the connection state is marked down. A title, message and right-to-left
                    ' exclamation style are stored for the caller to display. It returns Nothing
                    ' before any parameter is built.
                    ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778164) : LogError(ex, False) : SaleInvoices.DatabaseConnected = False : DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478) : DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151) : DbFailureStyle = MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation : Return Nothing : End Try
                ' Set only after a successful open, so a later save that reaches the database
                ' clears an earlier failure.
                SaleInvoices.DatabaseConnected = True
                ' With StoredProcedure, SqlClient matches parameters by name, which is why the
                ' order of the Add calls below need not follow the procedure's declaration.
                command.CommandType = CommandType.StoredProcedure
                command.Parameters.Clear()
                ' Each line adds a parameter and then sets its value through the collection's name
                ' lookup. The parameter name and the lookup name must stay identical, or the
                ' lookup fails and the general handler returns Nothing.
                Dim billIdParameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776459), SqlDbType.UniqueIdentifier) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776459)).Value = billId
                Dim text1Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777117), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777117)).Value = text1
                Dim text2Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778655), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778655)).Value = text2
                Dim text3Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778678), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778678)).Value = text3
                Dim text4Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132)).Value = text4
                ' In Visual Basic, comparing Nothing with "" is True, so both an empty and a
                ' Nothing text5 are sent as DBNull. The same holds for text6, text8 and text7.
                Dim text5Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778693), SqlDbType.NVarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778693)).Value = IIf(text5 = "", DBNull.Value, text5)
                Dim text6Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778714), SqlDbType.NVarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778714)).Value = IIf(text6 = "", DBNull.Value, text6)
                Dim text8Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777145), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777145)).Value = IIf(text8 = "", DBNull.Value, text8)
                Dim text7Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778737), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778737)).Value = IIf(text7 = "", DBNull.Value, text7)
                Dim number2Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778754), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778754)).Value = number2
                Dim flag1Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777229), SqlDbType.Bit) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777229)).Value = flag1
                Dim number1Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778779), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778779)).Value = number1
                Dim number4Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778804), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778804)).Value = number4
                ' When the client's member is Nothing, DBNull is sent instead. The phone, name and
                ' customer-number parameters that follow use the same test on their own members.
                Dim clientNameParameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777681), SqlDbType.NVarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777681)).Value = IIf(billClient Is Nothing OrElse billClient.c1d40581b2c48f7d954a8add9f700003f Is Nothing, DBNull.Value, billClient.c1d40581b2c48f7d954a8add9f700003f)
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778817), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778817)).Value = IIf(billClient Is Nothing OrElse billClient.PhoneNumber Is Nothing, DBNull.Value, billClient.PhoneNumber)
                Dim clientTextParameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778832), SqlDbType.NVarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778832)).Value = IIf(billClient Is Nothing OrElse billClient.Name Is Nothing, DBNull.Value, billClient.Name)
                ' A zero number6 is sent as DBNull, and number8, number10, number11 and longValue3
                ' are treated the same way. number1 to number5, number7, number9 and number12 to
                ' number14 are sent even when they are zero.
                Dim number6Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778859), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778859)).Value = IIf(number6 = 0, DBNull.Value, number6)
                ' A customer number of 0 is treated as "no customer number" and stored as DBNull.
                Dim clientNumberParameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777276), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777276)).Value = IIf(billClient Is Nothing OrElse billClient.CustomerNumber = 0, DBNull.Value, billClient.CustomerNumber)
                Dim number3Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778878), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778878)).Value = number3
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777330), SqlDbType.BigInt) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777330)).Value = longValue1
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777349), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777349)).Value = number5
                Dim number7Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777380), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777380)).Value = number7
                Dim number8Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778899), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778899)).Value = IIf(number8 = 0, DBNull.Value, number8)
                Dim number14Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776354)).Value = number14
                ' The parameter is fixed at ten characters. text9 becomes DBNull when it is
                ' Nothing or when removing every occurrence of the string at index 3402 leaves
                ' nothing; otherwise the original unmodified text9 is sent.
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778924), SqlDbType.Char, 10) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778924)).Value = IIf(text9 Is Nothing OrElse text9.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") = "", DBNull.Value, text9)
                ' Carries the string built in the loop above, unchanged, as a single VarChar
                ' value.
                Dim paymentListParameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777403), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777403)).Value = paymentList
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777422), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777422)).Value = number9
                Dim number10Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778945), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778945)).Value = IIf(number10 = 0, DBNull.Value, number10)
                ' Only Nothing maps to DBNull here; an empty text10 is sent as an empty string.
                ' text11 and text12 follow the same rule.
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778966), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778966)).Value = IIf(text10 Is Nothing, DBNull.Value, text10)
                Dim longValue2Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777447), SqlDbType.BigInt) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777447)).Value = longValue2
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777456), SqlDbType.VarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777456)).Value = IIf(text11 Is Nothing, DBNull.Value, text11)
                Dim number11Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777469), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777469)).Value = IIf(number11 = 0, DBNull.Value, number11)
                Dim longValue3Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777496), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777496)).Value = IIf(longValue3 = 0, DBNull.Value, longValue3)
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525), SqlDbType.NVarChar) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525)).Value = IIf(text12 Is Nothing, DBNull.Value, text12)
                Dim flag3Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778985), SqlDbType.Bit) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778985)).Value = flag3
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779016), SqlDbType.Bit) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779016)).Value = flag2
                ' This parameter never receives a caller value and is always sent as DBNull.
                command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779035), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779035)).Value = System.DBNull.Value
                Dim number12Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779054), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779054)).Value = number12
                Dim number13Parameter = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776670), SqlDbType.Int) : command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776670)).Value = number13
                ' The procedure name is set after all parameters, and the same lookup index is
                ' reused as the exception source in the general handler.
                command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779079)
                ' Fill runs the procedure on the already open connection and loads its first
                ' result set into resultTable. Any error the procedure raises surfaces here as an
                ' exception.
                Dim rowCount = adapter.Fill(resultTable)
                ' Closes explicitly once Fill is done. The Using block still disposes the
                ' connection if anything above threw first.
                connection.Close()
            End Using
            ' Reached only after a successful Fill, so a non-Nothing result means the procedure
            ' ran.
            Return resultTable
        Catch ex As Exception
            ' Uses the procedure name as the error source and logs with True. Unlike the
            ' connection failure path, it leaves DatabaseConnected and the DbFailure fields
            ' unchanged.
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779079) : LogError(ex, True) : Return Nothing
        End Try
    End Function

End Module
End Namespace
