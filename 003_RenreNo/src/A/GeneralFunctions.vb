' Writes restaurant settings to SQL Server through two functions that each open their own
' connection on the shared connection string, bind typed parameters, and run one text command. If
' the connection fails to open, they log the error, set ActivationClass.IsConnected to False, fill
' the module's message fields for the caller to show, and return False without running anything.
' Once open, they set IsConnected to True. Any later exception is logged and returns False, and
' success returns True. The save function binds the full settings and picks its command from
' RestaurantID. The update function binds a smaller set plus a sort order.
Imports System.Data.SqlClient
Imports System.IO


Namespace A
Partial Module GeneralFunctions
    ' Module-wide state shared by every caller of these functions. The connection is the program's
    ' one, DataAccess.ConnectionString.
    ''' <summary>
    ''' Caption and text filled on a connection failure, for the caller to display.
    ''' </summary>
    Public msgBoxMC As String
    Public msgBoxMD As String
    ''' <summary>
    ''' Both functions have a parameter with this same name, which hides this field inside them, so
    ''' their assignments never read or change it.
    ''' </summary>
    Public TotalWeighingAccessFromOne As String
    ''' <summary>
    ''' On a connection failure this gets Exclamation plus MsgBoxRtlReading; the two are separate
    ''' flag bits, so adding them gives the same result as Or.
    ''' </summary>
    Public msgBoxLog As Microsoft.VisualBasic.MsgBoxStyle

    ''' <summary>
    ''' Declared As Object but always returns a Boolean. A RestaurantID of -1 selects the
    ''' insert-style command, and any other value is appended to the command text. For PaymentMode
    ''' and CustomerID, -1 means NULL.
    ''' </summary>
    Public Function SaveRestaurantIntoDatabase(ByVal RestaurantName As String, ByVal ServiceChargeMode As Integer, ByVal RestaurantBrandLogo As Image, ByVal Printing_VAT_Registration As Boolean, ByVal Printing_VAT_Amount As Boolean, ByVal IsActive As Boolean, ByVal TotalWeighingAccessFromOne As ULong, ByVal TotalWeighingAccessFromTwo As ULong, ByVal CalculationDiscount As Integer, ByVal RestaurantCode As Object, ByVal SecretKey As Byte(), ByVal IsDefault As Boolean, ByVal PhoneNo As String, ByVal Address As String, ByVal TaxCountryID As Object, ByVal CurrencyID As Object, ByVal Printing_Logo As Boolean, ByVal LogoImage As Byte(), ByVal Printing_QR As Boolean, ByVal PaymentMode As Integer, ByVal CustomerID As Integer, ByVal RestaurantID As Integer, ByVal RestaurantBackground As Byte(), ByVal RestaurantName_Arabic As String, ByVal Address_Arabic As String, ByVal Signature As Byte(), ByVal TaxDescription As String, ByVal RestaurantMapLogo As Byte()) As Object
        Try
            Using conn As New SqlConnection(ConnectionString)
                Dim SqlComm As New SqlCommand
                With SqlComm
                    .Connection = conn
                    .CommandType = CommandType.Text
                End With
                Try
                    ' Opening inside its own Try separates a connection failure, which fills the
                    ' message fields, from a command failure, which goes to the outer Catch.
                    ' LogError gets False here and True there.
                    conn.Open()
                Catch ex As Exception
                    ex.Source = "Message1"
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    msgBoxMC = "Message2"
                    msgBoxMD = "Message3"
                    msgBoxLog = MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading
                    ' Returning from inside the Using block still disposes the connection.
                    Return False
                End Try
                ActivationClass.IsConnected = True
                With SqlComm.Parameters
                    .Clear()
                    Dim Restaurant_Brand As SqlParameter = .Add("@Param1", SqlDbType.VarBinary)
                    If RestaurantBrandLogo IsNot Nothing Then
                        ' Copies the image into a new Bitmap of the same width and height and
                        ' encodes it as PNG. ToArray copies the stream's bytes before the Using
                        ' block disposes the bitmap and the stream.
                        Using myBitmapR As New Bitmap(RestaurantBrandLogo, RestaurantBrandLogo.Width, RestaurantBrandLogo.Height), ms As New MemoryStream()
                            myBitmapR.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                            SqlComm.Parameters("@Param1").Value = ms.ToArray
                        End Using
                    Else
                        SqlComm.Parameters("@Param1").Value = DBNull.Value
                    End If
                    Dim Restaurant_map As SqlParameter = .Add("@Param2", SqlDbType.VarBinary)
                    ' A null map array becomes NULL, but an empty array is stored as a zero-length
                    ' value.
                    SqlComm.Parameters("@Param2").Value = IIf(RestaurantMapLogo Is Nothing, DBNull.Value, RestaurantMapLogo)
                    .Add("@Param3", SqlDbType.Int)
                    SqlComm.Parameters("@Param3").Value = ServiceChargeMode
                    .Add("@Param4", SqlDbType.Int)
                    SqlComm.Parameters("@Param4").Value = CalculationDiscount
                    Dim RestaurantNameP As SqlParameter = .Add("@Param5", SqlDbType.NVarChar)
                    SqlComm.Parameters("@Param5").Value = RestaurantName
                    Dim PhoneP As SqlParameter = .Add("@Param6", SqlDbType.VarChar)
                    SqlComm.Parameters("@Param6").Value = PhoneNo
                    Dim AddressP As SqlParameter = .Add("@Param7", SqlDbType.NVarChar)
                    SqlComm.Parameters("@Param7").Value = Address
                    Dim PrintVATRegistrationP As SqlParameter = .Add("@Param8", SqlDbType.Bit)
                    SqlComm.Parameters("@Param8").Value = Printing_VAT_Registration
                    .Add("@Param9", SqlDbType.Bit)
                    SqlComm.Parameters("@Param9").Value = Printing_VAT_Amount
                    Dim IsActiveP As SqlParameter = .Add("@Param10", SqlDbType.Bit)
                    SqlComm.Parameters("@Param10").Value = IsActive
                    .Add("@Param11", SqlDbType.Bit)
                    SqlComm.Parameters("@Param11").Value = IsDefault
                    Dim PrintLogoP As SqlParameter = .Add("@Param12", SqlDbType.Bit)
                    SqlComm.Parameters("@Param12").Value = Printing_Logo
                    Dim PrintQRP As SqlParameter = .Add("@Param13", SqlDbType.Bit)
                    SqlComm.Parameters("@Param13").Value = Printing_QR
                    Dim CountryCodeP As SqlParameter = .Add("@Param14", SqlDbType.Char)
                    ' Both ULong values go into Char parameters, so the provider converts them to
                    ' text when the command runs instead of sending them as numbers.
                    SqlComm.Parameters("@Param14").Value = TotalWeighingAccessFromOne
                    Dim BarCodingP As SqlParameter = .Add("@Param15", SqlDbType.Char)
                    SqlComm.Parameters("@Param15").Value = TotalWeighingAccessFromTwo
                    Dim TaxCountryP As SqlParameter = .Add("@Param16", SqlDbType.Int)
                    ' Only Nothing is turned into NULL; a DBNull or any other object passed by the
                    ' caller goes through unchanged.
                    SqlComm.Parameters("@Param16").Value = If(TaxCountryID Is Nothing, DBNull.Value, TaxCountryID)
                    Dim CurrencyP As SqlParameter = .Add("@Param17", SqlDbType.Int)
                    SqlComm.Parameters("@Param17").Value = If(CurrencyID Is Nothing, DBNull.Value, CurrencyID)
                    Dim LogoTypeP As SqlParameter = .Add("@Param18", SqlDbType.Int)
                    ' Param18 and Param19 use the same emptiness test, so they are NULL together
                    ' or set together. Param18 takes the array's first byte as an integer: a
                    ' LogoImage starting with 3 sends 3.
                    If LogoImage Is Nothing OrElse LogoImage.Length = 0 Then
                        SqlComm.Parameters("@Param18").Value = DBNull.Value
                    Else
                        SqlComm.Parameters("@Param18").Value = LogoImage(0)
                    End If
                    Dim LogoImageP As SqlParameter = .Add("@Param19", SqlDbType.VarBinary)
                    If LogoImage Is Nothing OrElse LogoImage.Length = 0 Then
                        SqlComm.Parameters("@Param19").Value = DBNull.Value
                    Else
                        SqlComm.Parameters("@Param19").Value = LogoImage
                    End If
                    Dim PaymentModeP As SqlParameter = .Add("@Param20", SqlDbType.Int)
                    ' -1 is the NULL marker here and for CustomerID; 0 and other values are sent
                    ' as they are.
                    SqlComm.Parameters("@Param20").Value = IIf(PaymentMode = -1, DBNull.Value, PaymentMode)
                    Dim CustomerIDP As SqlParameter = .Add("@Param21", SqlDbType.Int)
                    SqlComm.Parameters("@Param21").Value = IIf(CustomerID = -1, DBNull.Value, CustomerID)
                    .Add("@Param22", SqlDbType.VarBinary)
                    ' Unlike Signature and LogoImage, an empty SecretKey array is not turned into
                    ' NULL; only Nothing is.
                    SqlComm.Parameters("@Param22").Value = IIf(SecretKey Is Nothing, DBNull.Value, SecretKey)
                    Dim BackgroundP As SqlParameter = .Add("@Param23", SqlDbType.VarBinary)
                    SqlComm.Parameters("@Param23").Value = IIf(RestaurantBackground Is Nothing, DBNull.Value, RestaurantBackground)
                    Dim RestaurantNameArabicP As SqlParameter = .Add("@Param24", SqlDbType.NVarChar)
                    SqlComm.Parameters("@Param24").Value = IIf(RestaurantName_Arabic Is Nothing, DBNull.Value, RestaurantName_Arabic)
                    Dim AddressArabicP As SqlParameter = .Add("@Param25", SqlDbType.NVarChar)
                    SqlComm.Parameters("@Param25").Value = IIf(Address_Arabic Is Nothing, DBNull.Value, Address_Arabic)
                    Dim SignatureP As SqlParameter = .Add("@Param26", SqlDbType.VarBinary)
                    ' Nothing and zero-length arrays are both stored as NULL.
                    If Signature Is Nothing OrElse Signature.Length = 0 Then
                        SqlComm.Parameters("@Param26").Value = DBNull.Value
                    Else
                        SqlComm.Parameters("@Param26").Value = Signature
                    End If
                    Dim TaxDescriptionP As SqlParameter = .Add("@Param27", SqlDbType.NVarChar)
                    SqlComm.Parameters("@Param27").Value = IIf(TaxDescription Is Nothing, DBNull.Value, TaxDescription)
                End With
                ' The -1 path can also store a restaurant code; the other path ignores
                ' RestaurantCode entirely.
                If RestaurantID = -1 Then
                    ' This is a reference check against the single DBNull.Value instance. Any
                    ' other value, including Nothing, is bound as @Param29.
                    If RestaurantCode IsNot DBNull.Value Then
                        SqlComm.Parameters.AddWithValue("@Param29", RestaurantCode)
                    End If
                    ' The middle fragment is chosen by the same test as the binding above, so the
                    ' command refers to @Param29 only when that parameter exists.
                    SqlComm.CommandText = "Sql1" & If(RestaurantCode Is DBNull.Value, "Sql2", "@Param29") & "Sql3"
                Else
                    ' RestaurantID is concatenated into the text as its decimal form, for example
                    ' 12 gives "Sql412".
                    SqlComm.CommandText = "Sql4" & CStr(RestaurantID)
                End If
                ' The affected-row count is not checked, so a command that changes no rows still
                ' returns True.
                Dim ReturnValue1 As Integer = SqlComm.ExecuteNonQuery
                conn.Close()
            End Using
            Return True
        Catch ex As Exception
            ' Reached for failures after the connection opened, such as image encoding, parameter
            ' conversion, or the command itself.
            ex.Source = "Message4"
            LogError(ex, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates a subset of the fields saved by SaveRestaurantIntoDatabase and adds a sort order. It
    ''' takes no RestaurantID, so the target row depends only on the fixed command text and the
    ''' bound values. Here TaxCountryID is an Integer, and 0, not Nothing, means NULL.
    ''' </summary>
    Public Function UpdateRestaurantIntoDatabase(ByVal RestaurantName As String, ByVal RestaurantBrandLogo As Image, ByVal SortOrder As Integer, ByVal Printing_VAT_Registration As Boolean, ByVal TaxCountryID As Integer, ByVal TotalWeighingAccessFromOne As ULong, ByVal TotalWeighingAccessFromTwo As ULong) As Object
        Try
            ' The connection-failure handling below follows the same path as the save function. It
            ' fills the same message fields with the same values and returns False.
            Using conn As New SqlConnection(ConnectionString)
                Dim SqlComm As New SqlCommand
                With SqlComm
                    .Connection = conn
                    .CommandType = CommandType.Text
                End With
                Try
                    conn.Open()
                Catch ex As Exception
                    ex.Source = "Message5"
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    msgBoxMC = "Message2"
                    msgBoxMD = "Message3"
                    msgBoxLog = MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading
                    Return False
                End Try
                ActivationClass.IsConnected = True
                With SqlComm.Parameters
                    .Clear()
                    .Add("@Param1", SqlDbType.VarBinary)
                    If RestaurantBrandLogo IsNot Nothing Then
                        ' Encodes the logo as JPEG, unlike the PNG used when saving. JPEG has no
                        ' alpha channel, so any transparency in the image is lost on update.
                        Using myBitmapR As New Bitmap(RestaurantBrandLogo, RestaurantBrandLogo.Width, RestaurantBrandLogo.Height), ms As New MemoryStream()
                            myBitmapR.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                            SqlComm.Parameters("@Param1").Value = ms.ToArray
                        End Using
                    Else
                        SqlComm.Parameters("@Param1").Value = DBNull.Value
                    End If
                    Dim PrintVATRegistrationP As SqlParameter = .Add("@Param8", SqlDbType.Bit)
                    SqlComm.Parameters("@Param8").Value = Printing_VAT_Registration
                    Dim CountryCodeP As SqlParameter = .Add("@Param14", SqlDbType.Char)
                    SqlComm.Parameters("@Param14").Value = TotalWeighingAccessFromOne
                    Dim BarCodingP As SqlParameter = .Add("@Param15", SqlDbType.Char)
                    SqlComm.Parameters("@Param15").Value = TotalWeighingAccessFromTwo
                    ' @Param28 is bound only in this function; the save function never sends a
                    ' sort order.
                    Dim SortOrderP As SqlParameter = .Add("@Param28", SqlDbType.Int)
                    SqlComm.Parameters("@Param28").Value = SortOrder
                    Dim TaxCountryP As SqlParameter = .Add("@Param16", SqlDbType.Int)
                    ' A TaxCountryID of 0 becomes NULL, and any other integer is sent as it is.
                    SqlComm.Parameters("@Param16").Value = IIf(TaxCountryID = 0, DBNull.Value, TaxCountryID)
                    Dim RestaurantNameP As SqlParameter = .Add("@Param5", SqlDbType.NVarChar)
                    SqlComm.Parameters("@Param5").Value = RestaurantName
                End With
                ' The command text is fixed apart from the @Param5 reference between the two
                ' fragments. It does not refer to every bound parameter by name.
                SqlComm.CommandText = "Sql5" & "@Param5" & "Sql6"
                Dim ReturnValue1 As Integer = SqlComm.ExecuteNonQuery
                conn.Close()
            End Using
            Return True
        Catch ex As Exception
            ' Same outer handling as the save function: it sets the source tag, logs with True,
            ' and returns False.
            ex.Source = "Message6"
            LogError(ex, True)
            Return False
        End Try
    End Function
End Module
End Namespace
