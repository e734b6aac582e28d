' Saves one article to the ARTICLE table: it inserts a new row when the flag is zero and updates
' an existing row otherwise. It returns True once the command has run. Failures are handled in two
' stages. If the connection cannot open, the error is logged, ActivationClass.IsConnected is set
' to false and the shared DB_ERROR_* fields are filled for the caller to show. If execution fails,
' the error is logged with the other LogError flag and those fields are left as they were.
Imports System.Data.SqlClient

Namespace A
Partial Module DatabaseAccess
    ''' <summary>
    ''' Read from application settings when the module initializes; each call opens its own
    ''' connection with this string.
    ''' </summary>
    Public MAIN_DB_CONNECTION As String = My.Settings.ConnectionString
    ''' <summary>
    ''' These three shared fields are written only when opening fails, and later successful calls
    ''' never clear them.
    ''' </summary>
    Public DB_ERROR_MESSAGE As String
    Public DB_ERROR_CAPTION As String
    Public DB_ERROR_BUTTONS As MsgBoxStyle
    ''' <summary>
    ''' With intFlag 0 the method inserts; any other value updates the row whose Code equals
    ''' intFlag. The Object parameters accept Nothing or DBNull to store NULL.
    ''' </summary>
    Public Function UpdateArticle(strCode As String, strDescription_Albanian As String, strDescription_English As String, strPositionsFiscalLevels As String, intGoodCategoryID As Object, dblDefaultNetPrice_EUR As Object, intSaleCategoryID As Object, blnIsService As Boolean, bytServicePhoto As Byte(), Optional intFlag As Integer = 0) As Boolean
        Try
            Using dbConnection As New SqlConnection(MAIN_DB_CONNECTION)
                Dim dbCommand As New SqlCommand
                dbCommand.Connection = dbConnection
                dbCommand.CommandType = CommandType.Text
                Try
                    ' Returning from this Catch still leaves the Using block, so the connection is
                    ' disposed.
                    dbConnection.Open()
                Catch ex As Exception
                    ex.Source = "Access to database, Pre Processing Stage"
                    LogError(ex, False)
                    ' IsConnected follows the latest open attempt and is set back to true once an
                    ' open succeeds.
                    ActivationClass.IsConnected = False
                    DB_ERROR_MESSAGE = "Ndodhi nje gabim gjate lidhjes me te dhenat"
                    DB_ERROR_CAPTION = "Gabim"
                    DB_ERROR_BUTTONS = MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical
                    Return False
                End Try
                ActivationClass.IsConnected = True
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.Add("@IsService", SqlDbType.Bit)
                dbCommand.Parameters.Item("@IsService").Value = blnIsService
                Dim PhotoBytesParam = dbCommand.Parameters.Add("@ServicePhoto", SqlDbType.VarBinary)
                ' A missing photo is sent as DBNull because a parameter whose Value is Nothing is
                ' treated as not supplied.
                dbCommand.Parameters.Item("@ServicePhoto").Value = If(bytServicePhoto IsNot Nothing, CObj(bytServicePhoto), DBNull.Value)
                ' Null strings become "", so these four text columns never receive NULL from this
                ' method.
                dbCommand.Parameters.AddWithValue("@Code", If(strCode, ""))
                dbCommand.Parameters.AddWithValue("@Description_A", If(strDescription_Albanian, ""))
                dbCommand.Parameters.AddWithValue("@Description_E", If(strDescription_English, ""))
                dbCommand.Parameters.AddWithValue("@PositionsFiscalLevels", If(strPositionsFiscalLevels, ""))
                dbCommand.Parameters.AddWithValue("@DefaultNetPrice_EUR", If(dblDefaultNetPrice_EUR IsNot Nothing AndAlso dblDefaultNetPrice_EUR IsNot DBNull.Value, dblDefaultNetPrice_EUR, DBNull.Value))
                dbCommand.Parameters.AddWithValue("@SaleCategoryID", If(intSaleCategoryID IsNot Nothing AndAlso intSaleCategoryID IsNot DBNull.Value, intSaleCategoryID, DBNull.Value))
                dbCommand.Parameters.AddWithValue("@GoodCategoryID", If(intGoodCategoryID IsNot Nothing AndAlso intGoodCategoryID IsNot DBNull.Value, intGoodCategoryID, DBNull.Value))
                If intFlag = 0 Then
                    dbCommand.CommandText = "INSERT INTO ARTICLE ([Code], [Description_A], [Description_E], [PositionsFiscalLevels], [DefaultNetPrice_EUR], [SaleCategoryID], [GoodCategoryID], [IsService], [ServicePhoto]) " & _
                                            "VALUES (@Code, @Description_A, @Description_E, @PositionsFiscalLevels, " & _
                                            "@DefaultNetPrice_EUR, @SaleCategoryID, @GoodCategoryID, @IsService, @ServicePhoto)"
                Else
                    ' The WHERE value is concatenated from intFlag, e.g. intFlag 42 gives "WHERE
                    ' Code = 42", while the SET sets Code to strCode.
                    dbCommand.CommandText = "UPDATE ARTICLE SET [Code] = @Code" & _
                                            ", [Description_A] = @Description_A" & _
                                            ", [Description_E] = @Description_E" & _
                                            ", [PositionsFiscalLevels] = @PositionsFiscalLevels" & _
                                            ", [DefaultNetPrice_EUR] = @DefaultNetPrice_EUR" & _
                                            ", [SaleCategoryID] = @SaleCategoryID" & _
                                            ", [GoodCategoryID] = @GoodCategoryID" & _
                                            ", [IsService] = @IsService, [ServicePhoto] = @ServicePhoto" & _
                                            " WHERE Code = " & intFlag
                End If
                ' The row count is not checked, so an update matching no row still returns True.
                Dim affectedRows = dbCommand.ExecuteNonQuery
                dbConnection.Close()

            End Using
            Return True
        Catch ex As Exception
            ' Execution errors land here and do not set the DB_ERROR_* fields.
            ex.Source = "Access to database, Processing Stage"
            LogError(ex, True)
            Return False
        End Try
    End Function
End Module
End Namespace
